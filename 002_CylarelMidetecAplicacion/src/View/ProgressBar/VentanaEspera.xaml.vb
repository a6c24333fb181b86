Imports System.ComponentModel
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace View.ProgressBar
''' <summary>
''' The wait window that AbrirVentanaEspera opens over its owner. It shows the text and the wait
''' animation, runs the service that the code names on a BackgroundWorker (ServiciosVentanaEspera)
''' and closes itself when that ends. The results stay readable after it has closed.
''' </summary>
Partial Public Class VentanaEspera

    ''' <summary>
    ''' Set only by the full constructor. Every result property reads through it, so results can be
    ''' read only from windows built with that constructor.
    ''' </summary>
    Private ReadOnly oServicios As ServiciosVentanaEspera
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach DoWork and RunWorkerCompleted to the worker
    ''' created in the full constructor.
    ''' </summary>
    Private WithEvents oTrabajo As BackgroundWorker

    ''' <summary>
    ''' Shows the text and runs nothing; whoever opens the window closes it.
    ''' </summary>
    Public Sub New(ByVal CodigoServicio As Integer, ByVal DescricionServicio As String)
        InitializeComponent()
        txtDescripcion.Text = DescricionServicio
    End Sub

    Public Sub New(ByVal CodigoServicio As Integer, ByVal DescricionServicio As String, ByVal Oferta As clsOferta, ByVal Monturas As clsMonturasLista, ByVal Trazador As INFO_AGENTESTRAZADOR, ByVal LecturasTrazador As List(Of clsLecturasTrazador), ByVal ID_job As String, ByVal Receta As clsReceta, ByVal ListaRecetas As clsRecetasLista, ByVal Pedido As clsPedido, ByVal CodigoClienteSAP As String, ByVal ClaveActual As String, ByVal NuevaClave As String, ByVal Forma As clsForma, ByVal CopiaCorreo As String, ByVal AsuntoCorreo As String, ByVal MensajeCorreo As String, ByVal pedidoComparar As clsPedido, ByVal datosComparacion As clsZES_OJO_INPUT, ByVal precalibrado As Boolean, ByVal MonturasSegundaGafa As clsListaZGAFAS, ByVal sEAN11 As String, ByVal sExistencia As String, ByVal imagenAProcesar As String, ByVal otrosDatos As String, ByVal imagenProcesada As String, ByVal oConsultaTablaFFS As clsConsultaTablasFFS, ByVal oLista As List(Of clsZLISTPEDIDOS), ByVal oObjetoGenerico1 As Object, ByVal oObjetoGenerico2 As Object)
        ' A VB constructor must call Me.New on its first line. That call runs InitializeComponent
        ' and shows the text before the service object exists.
        Me.New(CodigoServicio, DescricionServicio)
        ' The service object keeps every input as passed. After Ejecutar it also holds the outputs
        ' that the Resultados properties return, so this one object carries data both ways.
        oServicios = New ServiciosVentanaEspera(CodigoServicio, Oferta, Monturas, Trazador, LecturasTrazador, ID_job, Receta, ListaRecetas, Pedido, CodigoClienteSAP, ClaveActual, NuevaClave, Forma, CopiaCorreo, AsuntoCorreo, MensajeCorreo, pedidoComparar, datosComparacion, precalibrado, MonturasSegundaGafa, sEAN11, sExistencia, imagenAProcesar, otrosDatos, imagenProcesada, oConsultaTablaFFS, oLista, oObjetoGenerico1, oObjetoGenerico2)
        ' Started before ShowDialog blocks: the close is posted to the dispatcher, which runs it
        ' once the dialog is pumping.
        oTrabajo = New BackgroundWorker
        oTrabajo.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread, so Ejecutar must not touch this window or its controls.
    ''' </summary>
    Private Sub oTrabajo_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles oTrabajo.DoWork
        ' If Ejecutar throws, the BackgroundWorker catches the exception and passes it to
        ' RunWorkerCompleted in e.Error instead of raising it, so the window closes either way.
        oServicios.Ejecutar()
    End Sub

    Private Sub oTrabajo_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles oTrabajo.RunWorkerCompleted
        ' Close is queued on the window's own Dispatcher rather than called here, so it always
        ' runs on the thread that owns the window.
        Dispatcher.BeginInvoke(New Action(AddressOf Close))
    End Sub

#Region "Resultados"
    ''' <summary>
    ''' Each property reads oServicios at the moment it is read, not when the window closed. Read
    ''' results after ShowDialog returns, because the close is posted only after Ejecutar has
    ''' finished.
    ''' </summary>
    Public ReadOnly Property CODIGO_RETORNO As Integer
        Get
            Return oServicios.CODIGO_RETORNO
        End Get
    End Property
    Public ReadOnly Property MENSAJE_ERROR As String
        Get
            Return oServicios.MENSAJE_ERROR
        End Get
    End Property
    Public ReadOnly Property OFERTA_ACTUALIZADA As clsOferta
        Get
            Return oServicios.OFERTA_ACTUALIZADA
        End Get
    End Property
    Public ReadOnly Property MONTURAS_CARGADAS As clsMonturasLista
        Get
            Return oServicios.MONTURAS_CARGADAS
        End Get
    End Property
    Public ReadOnly Property TRAZADOR_CONECTADO As INFO_AGENTESTRAZADOR
        Get
            Return oServicios.TRAZADOR_CONECTADO
        End Get
    End Property
    Public ReadOnly Property LISTA_LECTURAS_TRAZADOR As List(Of clsLecturasTrazador)
        Get
            Return oServicios.LISTA_LECTURAS_TRAZADOR
        End Get
    End Property
    Public ReadOnly Property RECETA_CARGADA As clsReceta
        Get
            Return oServicios.RECETA_CARGADA
        End Get
    End Property
    Public ReadOnly Property LISTA_RECETAS_CARGADAS As clsRecetasLista
        Get
            Return oServicios.LISTA_RECETAS_CARGADAS
        End Get
    End Property
    Public ReadOnly Property PEDIDO_CARGADO As clsPedido
        Get
            Return oServicios.PEDIDO_CARGADO
        End Get
    End Property
    Public ReadOnly Property FORMA_GUARDADA As clsForma
        Get
            Return oServicios.FORMA_GUARDADA
        End Get
    End Property
    Public ReadOnly Property PEDIDO_COMPARAR As clsPedido
        Get
            Return oServicios.PEDIDO_COMPARAR
        End Get
    End Property
    ''' <summary>
    ''' Returns whatever comparison data the service holds after running, which starts as the
    ''' datosComparacion passed to the constructor.
    ''' </summary>
    Public ReadOnly Property DATOS_COMPARACION As clsZES_OJO_INPUT
        Get
            Return oServicios.DATOS_COMPARACION
        End Get
    End Property
    ''' <summary>
    ''' A Value-type result, so it reads False when the service never set it, not Nothing.
    ''' </summary>
    Public ReadOnly Property ES_PRECALIBRADO As Boolean
        Get
            Return oServicios.ES_PRECALIBRADO
        End Get
    End Property
    Public ReadOnly Property MONTURAS_SG_CARGADAS As clsListaZGAFAS
        Get
            Return oServicios.MONTURAS_SG_CARGADAS
        End Get
    End Property
    Public ReadOnly Property EXISTENCIA As String
        Get
            Return oServicios.EXISTENCIA
        End Get
    End Property
    Public ReadOnly Property IMAGEN_PROCESADA As String
        Get
            Return oServicios.IMAGEN_PROCESADA
        End Get
    End Property
    Public ReadOnly Property OTROS_DATOS As String
        Get
            Return oServicios.OTROS_DATOS
        End Get
    End Property
    Public ReadOnly Property CONSULTA_TABLA_FFS As clsConsultaTablasFFS
        Get
            Return oServicios.CONSULTA_TABLA_FFS
        End Get
    End Property
    ''' <summary>
    ''' Typed as Object, so callers must cast it to whatever the chosen service stored, starting
    ''' from oObjetoGenerico1 as passed in.
    ''' </summary>
    Public ReadOnly Property OBJETO_GENERICO1 As Object
        Get
            Return oServicios.OBJETO_GENERICO1
        End Get
    End Property
    ''' <summary>
    ''' Same rule as OBJETO_GENERICO1, starting from oObjetoGenerico2.
    ''' </summary>
    Public ReadOnly Property OBJETO_GENERICO2 As Object
        Get
            Return oServicios.OBJETO_GENERICO2
        End Get
    End Property
#End Region

End Class
End Namespace
