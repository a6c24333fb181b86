' Converts between the text flag "X" and a Boolean, picking the direction from the runtime type of
' value, so ConvertBack simply calls Convert. An empty or missing parameter gives the plain
' mapping: "X" to True, True to "X" and False to "". Any other parameter inverts it.
Imports System.Globalization
Imports System.Windows.Data

Namespace Converters

Public Class CharToBoolConverter
    Implements IValueConverter


    Public Function Convert(ByVal value As Object, _
                            ByVal targetType As System.Type, _
                            ByVal parameter As Object, _
                            ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        If String.IsNullOrEmpty(parameter) Then
            If TypeOf value Is String Then
                ' Only the exact text "X" counts; "x", "" or "X " give False here.
                If value = "X" Then
                    Return True
                Else
                    Return False
                End If
            ElseIf TypeOf value Is Boolean Then
                If value = False Then
                    Return ""
                Else
                    Return "X"
                End If
            End If
            ' A value that is neither String nor Boolean, such as Nothing, gives False in plain
            ' mode and True in inverted mode.
            Return False

        Else

            If TypeOf value Is String Then
                If value = "X" Then
                    Return False
                Else
                    Return True
                End If
            ElseIf TypeOf value Is Boolean Then
                If value = False Then
                    Return "X"
                Else
                    Return ""
                End If
            End If
            Return True
        End If

    End Function

    Public Function ConvertBack(ByVal value As Object, _
                                ByVal targetType As System.Type, _
                                ByVal parameter As Object, _
                                ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        ' A Boolean coming back from the target becomes "X" or "" again, so with no parameter a
        ' checked box writes "X" to the source.
        Return Convert(value, targetType, parameter, culture)
    End Function

End Class

End Namespace
