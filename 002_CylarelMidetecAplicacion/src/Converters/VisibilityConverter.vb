Imports System.Globalization
Imports System.Windows.Data
Imports System.Windows

Namespace Converters
''' <summary>
''' Makes an element visible only when the bound value equals the converter parameter, and collapses
''' it otherwise, so it takes no layout space.
''' </summary>
Public Class VisibilityConverter
    Implements System.Windows.Data.IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        Dim esVisible As Boolean = False
        ' Collapsed is the default, so Nothing and types other than String, Boolean and Integer
        ' hide the element.
        Dim visibilidad = Visibility.Collapsed

        If TypeOf (value) Is String Then
            ' String.Equals needs the parameter to be a string with identical text; a non-string
            ' parameter never matches.
            If value.Equals(parameter) Then
                esVisible = True
            End If
        ElseIf TypeOf (value) Is Boolean Then
            ' Late-bound = converts the parameter, so text "True" matches True and, below, "1"
            ' matches 1; text that can't convert throws.
            If value = parameter Then
                esVisible = True
            End If
        ElseIf TypeOf (value) Is Integer Then
            If value = parameter Then
                esVisible = True
            End If
        End If

        If esVisible Then
            visibilidad = Visibility.Visible
        End If

        Return visibilidad
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New NotImplementedException()
    End Function
End Class
End Namespace
