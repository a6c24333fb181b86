''' <summary>
''' Extension methods that turn text into a Double, with null or empty giving 0, and test for blank
''' text.
''' </summary>
Module StringExtensions
    <System.Runtime.CompilerServices.Extension> _
    Public Function ToDouble(ByVal aString As String) As Double
        If String.IsNullOrEmpty(aString) Then
            Return 0
        End If
        ' Comma and dot both become the current culture's separator: under a comma culture "2.5"
        ' becomes "2,5", which CDbl reads as 2.5.
        aString = aString.Replace(",", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        Return CDbl(aString.Replace(".", Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator))
    End Function

    <System.Runtime.CompilerServices.Extension> _
    Public Function IsWhiteSpaceOrEmpty(ByVal aString As String) As Boolean
        Dim instance As String = aString.Trim()
        Return String.IsNullOrEmpty(instance)
    End Function
End Module
