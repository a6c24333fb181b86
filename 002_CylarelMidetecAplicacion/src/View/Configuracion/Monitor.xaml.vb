Imports System.ComponentModel
Imports System.Threading
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Remoting.Contexts
Imports System.ServiceModel
Imports System.Windows.Controls
Namespace View.Configuracion
Partial Public Class Monitor
    Inherits UserControl

    ''' <summary>
    ''' Only hosts the lens display declared in the XAML; nothing is set up beyond the designer
    ''' call.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
End Class
End Namespace
