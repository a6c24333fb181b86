' Hosts a set of configuration panels in one user control and shows one of them at a time. The
' constructor passes the control to the model locator's fVisible only when the screen
' configuration table is already loaded, then binds a new ViewModelConfiguracionFFS as its
' DataContext. Each Obrir method hands a fixed panel name to ConfigurarFormularios, which
' collapses every panel before revealing the one that matches. campoConfiguracion is a plain
' holder of string fields.
Imports System.Data.SqlClient
Imports Cylarel.Midetec.Aplicacion.Clases
Imports Cylarel.Midetec.Aplicacion.Controles
Imports Cylarel.Midetec.Aplicacion.Model

Namespace View.ConfiguracionFFS
''' <summary>
''' Every field starts as an empty string rather than Nothing, so code reading an unset field gets
''' "" instead of a null reference.
''' </summary>
Public Class campoConfiguracion
    Public ETIQUETA As String = ""
    Public VALOR As String = ""
    Public DESCRIPCION As String = ""
    Public TOOLTIP As String = ""
    Public GRUPO As String = ""
    Public TIPO As String = ""
    Public NIVEL_PARAM As String = ""
    Public TIPO_CAMPO As String = ""
    Public VALOR_DESDE As String = ""
    Public VALOR_HASTA As String = ""
    ''' <summary>
    ''' The brackets let the reserved word Step serve as a field name.
    ''' </summary>
    Public [STEP] As String = ""
End Class

Partial Public Class ConfiguracionFFSView
    Inherits UserControl

#Region "Constructor"

    Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If ModelLocator.GetInstance.TablaConfiguracionPantallasFFS IsNot Nothing Then
            ' When the table is Nothing this is skipped, and the control keeps the visibility
            ' declared in its XAML.
            ModelLocator.GetInstance.fVisible(Me, Me)
        End If  'si las tablas han cargado en la sesión (comodin * en la asignación de pantallas)

        ' This is set after InitializeComponent, so the XAML bindings resolve against this
        ' instance.
        Dim VM As New ViewModel.ViewModelConfiguracionFFS
        Me.DataContext = VM
    End Sub

#End Region

#Region "Funciones"
    'Me he creado este proc para mayor comodidad para habilitar y deshabilitar formularios SI AMPLIAS CÓDIGO HAZLO AQUI, NO EN EL XAML.
    Sub ConfigurarFormularios(ByVal sFormulario As String)
        'primero deshabilitamos todos los formularios
        configuracion_taller.Visibility = Windows.Visibility.Collapsed
        ' Collapsing all nine panels first means that switching from one panel to another never
        ' leaves two of them visible.
        peticiones_talla.Visibility = Windows.Visibility.Collapsed
        semiterminados.Visibility = Windows.Visibility.Collapsed
        espesores.Visibility = Windows.Visibility.Collapsed
        macros_talla.Visibility = Windows.Visibility.Collapsed
        productos_y_credito.Visibility = Windows.Visibility.Collapsed
        jobs_omain.Visibility = Windows.Visibility.Collapsed
        anillas.Visibility = Windows.Visibility.Collapsed
        marcas_laser.Visibility = Windows.Visibility.Collapsed

        'y habilitamos el que se solicita SI AMPLIAS CÓDIGO HAZLO AQUI, NO EN EL XAML.
        Select Case sFormulario
            ' An argument matching none of these literals, such as "taller", hits no Case, so
            ' every panel stays collapsed.
            Case "configuracion_taller"
                configuracion_taller.Visibility = Windows.Visibility.Visible
            Case "peticiones_talla"
                peticiones_talla.Visibility = Windows.Visibility.Visible
            Case "semiterminados"
                semiterminados.Visibility = Windows.Visibility.Visible
            Case "espesores"
                espesores.Visibility = Windows.Visibility.Visible
            Case "macros_talla"
                macros_talla.Visibility = Windows.Visibility.Visible
            Case "productos_y_credito"
                productos_y_credito.Visibility = Windows.Visibility.Visible
            Case "jobs_omain"
                jobs_omain.Visibility = Windows.Visibility.Visible
            Case "anillas"
                anillas.Visibility = Windows.Visibility.Visible
            Case "marcas_laser"
                marcas_laser.Visibility = Windows.Visibility.Visible
        End Select

    End Sub

    ''' <summary>
    ''' Each wrapper fixes one panel name, so callers cannot pass a misspelled string; for example,
    ''' ObrirAnillas shows only the anillas panel.
    ''' </summary>
    Sub ObrirConfiguracionTaller()
        ConfigurarFormularios("configuracion_taller")
    End Sub
    Sub ObrirPeticionestalla()
        ConfigurarFormularios("peticiones_talla")
    End Sub
    Sub ObrirSemiterminados()
        ConfigurarFormularios("semiterminados")
    End Sub
    Sub ObrirEspesores()
        ConfigurarFormularios("espesores")
    End Sub
    Sub ObrirMacrosTalla()
        ConfigurarFormularios("macros_talla")
    End Sub
    Sub ObrirProductosYCredito()
        ConfigurarFormularios("productos_y_credito")
    End Sub
    Sub ObrirJobsOmain()
        ConfigurarFormularios("jobs_omain")
    End Sub
    Sub ObrirMarcasLaser()
        ConfigurarFormularios("marcas_laser")
    End Sub
    Sub ObrirAnillas()
        ConfigurarFormularios("anillas")
    End Sub

#End Region

#Region "EventosVentana"


#End Region
End Class
End Namespace
