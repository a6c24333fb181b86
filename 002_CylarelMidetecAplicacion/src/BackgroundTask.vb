Imports System.ComponentModel
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.Modulos

''' <summary>
''' Clase parametrizable para el lanzamiento de tareas paralelas en segundo plano. Mal que pese a nosotros, se ha creado fundamentalmente para 
''' evitar la formación de la ruleta que surge al utilizar las operaciones que estamos realizando con la BD local (fundamentalmente para que no 
''' se "congele" el programa mientras interactúa con la BD a través de WCF).
''' </summary>
Public Module BackgroundTask

    ''' <summary>
    ''' State is module-wide, so only one lanza may run at a time. A nested call would overwrite the
    ''' window and task of the running one.
    ''' </summary>
    Private pd As PreloaderWindow
    Private worker As BackgroundWorker
    Private _task As Func(Of Boolean)
    Private _exception As Exception


    Public Delegate Sub work()
    ''' <summary>
    ''' Runs on the worker thread. The Boolean the task returns is discarded, so only an exception
    ''' signals failure.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub DoWork(ByVal s As Object, ByVal args As System.ComponentModel.DoWorkEventArgs)
        Try
            _task()
        Catch ex As Exception
            ' Saved so the completion handler can rethrow it on the UI thread. BackgroundWorker
            ' catches it and reports it through args.Error.
            _exception = ex
            Throw ex
        End Try
    End Sub
    Private Sub ProgressChanged(ByVal s As Object, ByVal args As System.ComponentModel.ProgressChangedEventArgs)
    End Sub
    Private Sub RunWorkerCompletedEventHandler(ByVal s As Object, ByVal args As RunWorkerCompletedEventArgs)
        ' Closing the window ends pd.ShowDialog in lanza, which lets lanza return. The window must
        ' close even when the task failed.
        pd.Close()
        If args.Error IsNot Nothing Then
            Throw _exception
        End If
    End Sub

    ' "Punto de entrada" de esta clase desde el programa que la invoca.
    ' inicia el hilo trabajador que realizará la función pasada en el arg task,
    ' mientras que en el hilo principal se muestra la preloader window DANDO IU, de manera que el usuario evita la ruleta.
    ' Al regreso de este método, se asegura que se ha completado el trabajo background.
    ' Como argumento se recibe message, opcionalmente lo que irá dentro de la preloader window del hilo principal de IU
    Public Sub lanza(ByVal task As Func(Of Boolean), Optional ByVal message As String = "")
        ' The worker is created on the UI thread, so RunWorkerCompleted is raised back on that
        ' thread and may close the window.
        Try
            pd = New PreloaderWindow()
            pd.Owner = Utilidades.FindAncestorOrSelf(pd.Parent)
            pd.message.Text = message

            ' Must be set before RunWorkerAsync, because DoWork reads it on the worker thread.
            _task = task

            ' forzar la creación del dispatcher puesto que lo usará el hilo principal
            Dim d = pd.Dispatcher

            ' se crea el hilo trabajador
            worker = New BackgroundWorker()
            worker.WorkerReportsProgress = True
            worker.WorkerSupportsCancellation = True

            ' A new worker is created on every call, so handlers never pile up on one instance.
            AddHandler worker.DoWork, AddressOf DoWork
            AddHandler worker.ProgressChanged, AddressOf ProgressChanged
            ' ShowDialog below blocks until this handler closes the window, so lanza returns only
            ' after the task has finished.
            AddHandler worker.RunWorkerCompleted, AddressOf RunWorkerCompletedEventHandler

            'lanza el hilo trabajador
            worker.RunWorkerAsync()

            'mientras, el hilo principal muestra la preloader window, que impedirá al usuario interactuar con la IU durante la obtención de datos
            pd.ShowDialog()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Module
