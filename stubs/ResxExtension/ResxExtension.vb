' Stand-in for the ResxExtension localization library: the attached property that names a view's default
' resx, found in the WPF presentation namespace as the views write it.
Imports System.Windows
Imports System.Windows.Markup

<Assembly: XmlnsDefinition("http://schemas.microsoft.com/winfx/2006/xaml/presentation", "ResxLocalization")>

Namespace ResxLocalization

    Public Class ResxExtension

        ''' <summary>Base name of the resx that the element and its children read by default.</summary>
        Public Shared ReadOnly DefaultResxNameProperty As DependencyProperty =
            DependencyProperty.RegisterAttached("DefaultResxName", GetType(String), GetType(ResxExtension),
                New FrameworkPropertyMetadata(Nothing, FrameworkPropertyMetadataOptions.Inherits))

        Public Shared Function GetDefaultResxName(target As DependencyObject) As String
            Return CStr(target.GetValue(DefaultResxNameProperty))
        End Function

        Public Shared Sub SetDefaultResxName(target As DependencyObject, value As String)
            target.SetValue(DefaultResxNameProperty, value)
        End Sub
    End Class

End Namespace
