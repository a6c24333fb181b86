' Turns a bound list of clsBAPIRET1 entries into a background brush. The default is the opaque
' colour with red 215, green 236 and blue 195, and it switches to yellow when any entry has TYPE
' "E". Nothing, an empty list or a value that is not such a list keeps the default colour, and
' ConvertBack throws.
Imports System.Globalization
Imports System.Windows.Data
Imports System.Windows.Media

Namespace Converters

Public Class BackgroundCestaConverter
    Implements IValueConverter

    Function Convert(ByVal value As Object, _
              ByVal targetType As System.Type, _
              ByVal parameter As Object, _
              ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim oBrush As New SolidColorBrush()
        Dim myColor As Color = New Color()
        myColor.R = 215
        myColor.G = 236
        myColor.B = 195
        myColor.A = 255
        If value IsNot Nothing Then
            Dim lista_BapiRet As New List(Of ClassLibraryAlroza.Estructuras.clsBAPIRET1)
            Try
                ' Exceptions from the assignment or the loop are swallowed, so a value of another
                ' type leaves the default colour. The loop does not stop at the first "E", but
                ' later entries cannot undo the yellow.
                lista_BapiRet = value
                For Each bapiRet As ClassLibraryAlroza.Estructuras.clsBAPIRET1 In lista_BapiRet
                    If bapiRet.TYPE = "E" Then
                        myColor = Colors.Yellow
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
        oBrush.Color = myColor
        Return oBrush

    End Function

    Public Function ConvertBack(ByVal value As Object, _
                     ByVal targetType As System.Type, _
                     ByVal parameter As Object, _
                     ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException
    End Function

End Class

End Namespace
