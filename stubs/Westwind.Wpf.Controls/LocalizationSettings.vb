' Stand-in for Westwind.Wpf.Controls (no registry serves it): the localization settings the application
' starts with, the culture its strings are read in.
Imports System.Globalization
Imports System.Reflection
Imports System.Resources
Imports System.Threading

Namespace Westwind.Wpf.Controls

    Public Class LocalizationSettings

        Public Shared ReadOnly Property Current As New LocalizationSettings

        Public Property CurrentCulture As CultureInfo = Thread.CurrentThread.CurrentUICulture

        Public Shared Sub Initialize(resourceAssembly As Assembly, resourceManager As ResourceManager)
            Current.CurrentCulture = Thread.CurrentThread.CurrentUICulture
        End Sub
    End Class

End Namespace
