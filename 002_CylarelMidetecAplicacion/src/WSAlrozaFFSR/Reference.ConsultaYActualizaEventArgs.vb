' Wraps the outcome of asynchronous web-service calls so that event handlers can read typed values
' out of the untyped object array each call hands back. Every class stores that array in its
' constructor and exposes it through read-only properties, each of which casts one fixed slot. The
' query-style classes put their payload in slot 0, the return code in slot 1 and the message in
' slot 2. The update-style classes have no payload, so their code and message move to slots 0 and
' 1. Each getter first calls the base RaiseExceptionIfNecessary, so a failed or cancelled call
' surfaces as an exception instead of a cast over missing data.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSAlrozaFFSR

    ''' <summary>
    ''' Completion data for ConsultaListaProductoFamilias, with a DataTable, an Integer code and a
    ''' String message in slots 0, 1 and 2. DebuggerStepThrough makes the debugger step over these
    ''' members, and DesignerCategory("code") makes the designer open the class as plain code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaListaProductoFamiliasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw response values in slot order. The constructor stores the caller's array reference,
        ''' so any later change to that array shows through every property.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend keeps construction inside this assembly. The exception, the cancellation flag and
        ''' the user state go to AsyncCompletedEventArgs, which later decides whether the getters
        ''' may read results at all.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' When Error is set, RaiseExceptionIfNecessary throws a TargetInvocationException that
        ''' wraps it. When Cancelled is true, it throws InvalidOperationException. Slot 0 is cast
        ''' only when neither applies, returning the DataTable, or Nothing if the slot holds
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property

        ''' <summary>
        ''' CType here follows Visual Basic conversion rules. A boxed Integer is returned as is, a
        ''' numeric string such as "7" becomes 7, text that is not a number throws
        ''' InvalidCastException, and a slot holding Nothing converts to 0.
        ''' </summary>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when slot 2 holds Nothing, so code that prints or compares the message
        ''' has to allow for that.
        ''' </summary>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same three-slot layout as ConsultaListaProductoFamiliasCompletedEventArgs, but slot 0 holds
    ''' a whole DataSet instead of a single DataTable. Handlers therefore pick the table they need
    ''' from its Tables collection.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaListaFamiliasSTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Runs only after the error and cancellation checks pass. If slot 0 then holds something
        ''' that is neither a DataSet nor Nothing, CType throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property

        ''' <summary>
        ''' Example: for a results array of {dataSet, 3, "text"} this returns 3. If Cancelled is
        ''' True, InvalidOperationException is thrown before slot 1 is read.
        ''' </summary>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Query outcome with a DataTable payload. Every getter repeats the error check, so reading all
    ''' three properties on a failed call throws three separate times.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaListaSemiterminadosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' After a successful call this must hold at least three elements. Reading MENSAJE_ERROR
        ''' from a two-element array raises IndexOutOfRangeException.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' A DataTable is a reference type, so the caller receives the same table object
                ' that sits in slot 0, and edits to its rows are visible to every later reader of
                ' Result.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Query outcome with a DataTable, code and message. The indexes used below must match the
    ''' order in which the response values are placed in the array. If two were swapped, CType would
    ''' read the wrong value or throw InvalidCastException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaRestriccionesEspesoresBordeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Performs no validation on results. A Nothing array is accepted here and fails only
        ''' later, as a NullReferenceException, when a getter runs after a call that neither failed
        ''' nor was cancelled.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' A boxed Long in slot 1 is also accepted. A value above Integer.MaxValue, such as
                ' 3000000000, throws OverflowException rather than wrapping around.
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Another query outcome with the DataTable, code and message in slots 0, 1 and 2. It shares
    ''' its layout with ConsultaRestriccionesEspesoresBordeCompletedEventArgs, but the two types are
    ''' separate and are not interchangeable in handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaRestriccionesEspesoresCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Slot 0 is read only after RaiseExceptionIfNecessary returns normally, which means Error
        ''' is Nothing and Cancelled is False.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        ''' <summary>
        ''' The message comes from slot 2 independently of the code in slot 1. Nothing here checks
        ''' that the two agree, so handlers decide for themselves which one to rely on.
        ''' </summary>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Query outcome for ConsultaAnillas. Its payload DataTable and status values follow the
    ''' standard 0, 1, 2 slot order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaAnillasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The userState passed here is exposed by the base class as UserState. This lets a handler
        ''' that serves several concurrent calls tell them apart.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results {table, 0, Nothing} gives 0 here, Nothing from MENSAJE_ERROR
                ' and the table from Result.
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Query outcome for ConsultaMacros, using the same three-slot layout as the other query
    ''' classes in this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaMacrosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' When the slot is Nothing the property returns Nothing rather than an empty
                ' table, so callers need to test it before touching Rows.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Query outcome for ConsultaMarcasLaser, with a DataTable in slot 0 followed by the code and
    ''' the message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaMarcasLaserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Reading this property does not touch slot 0, so a code can still be read even
                ' when the payload is Nothing.
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome with no payload. The code sits in slot 0 and the message in slot 1, one
    ''' position earlier than in the query classes. A getter copied from a query class would
    ''' therefore read the wrong slot.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaListaProductosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Example: results {5, "text"} gives 5 here and "text" from MENSAJE_ERROR. If Error is
        ''' set, neither slot is read and a TargetInvocationException is thrown instead.
        ''' </summary>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A two-element array is enough for this class. An array with a single element
                ' makes this getter raise IndexOutOfRangeException.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaMacros, with only the code in slot 0 and the message in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaMacrosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' If slot 0 holds Nothing, the result is 0, the same value as an explicit zero
                ' code.
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaMarcasLaser, with the same two-slot layout as
    ''' ActualizaMacrosCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaMarcasLaserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        ''' <summary>
        ''' The cancellation check comes before the cast, so a handler that reads this property
        ''' after CancelAsync-style cancellation gets InvalidOperationException.
        ''' </summary>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaEspesores. The code and the message are its only values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaEspesoresCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Text in slot 0 that is not a number, such as "abc", makes CType throw
                ' InvalidCastException after the base checks have passed.
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaEspesoresBorde, with the two-slot layout of the other update
    ''' classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaEspesoresBordeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaProductoFamilia, with the code in slot 0 and the message in slot
    ''' 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaProductoFamiliaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' The base checks run on every read, so caching this value in a local variable
                ' avoids repeating them.
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Outcome of getIndiceNormalizado, whose payload is a Double in slot 0 rather than a table.
    ''' The code and the message follow in slots 1 and 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getIndiceNormalizadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                ' CType converts the boxed value under Visual Basic rules. An Integer 2 becomes
                ' 2.0, a string such as "1.5" is parsed using the current culture, and Nothing
                ' becomes 0.0.
                Return CType(Me.results(0),Double)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds a single String in slot 0 with no code or message. A one-element array is therefore
    ''' enough, and the only failures come from the base checks or the cast.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PruebaGetIndiceNormalizadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A non-string value in slot 0 is converted to its string form, for example a
                ' boxed 12 becomes "12", while Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaFamiliaST. Unlike the query for the same name, it carries no
    ''' DataSet, only the code and the message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaFamiliaSTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaFabricanteST, with the code in slot 0 and the message in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaFabricanteSTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaST, following the same two-slot layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaSTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaAnillas, the write counterpart of
    ''' ConsultaAnillasCompletedEventArgs. Its indexes are shifted down by one because it has no
    ''' payload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaAnillasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Update outcome for ActualizaOMAPersonalizada, with the code and the message in slots 0 and
    ''' 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActualizaOMAPersonalizadaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns exactly what the response placed in slot 1. No trimming or defaulting is
                ' done here.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Query outcome for ConsultaTablaConfiguracionPantallas, with its DataTable, code and message
    ''' in slots 0, 1 and 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaTablaConfiguracionPantallasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Query outcome for ConsultaTablaDenominacionRawMaterial, using the standard query layout with
    ''' a DataTable payload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaTablaDenominacionRawMaterialCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' If the call failed, a TargetInvocationException is thrown here. The original
                ' exception is in its InnerException and also in the Error property, which can be
                ' checked first to avoid the throw.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Slot 0 carries a clsPedido object instead of a table, so the property is named pedido rather
    ''' than Result. The code and the message still sit in slots 1 and 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5483"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class PruebaPasoClasesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property pedido() As clsPedido
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast succeeds only when slot 0 holds a clsPedido, an object convertible to
                ' it, or Nothing. Any other value throws InvalidCastException.
                Return CType(Me.results(0),clsPedido)
            End Get
        End Property

        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Same slot-2 message as the query classes. A response without a message leaves
                ' Nothing here.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class

End Namespace
