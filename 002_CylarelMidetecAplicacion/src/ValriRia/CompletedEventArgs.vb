Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ObtienePlantillaLorsaRexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend scope limits creation of these arguments to code in the same assembly. The caller
        ''' hands over the raw value array together with the outcome that the base class records.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor keeps exception as Error, cancelled as Cancelled and userState
            ' as UserState. Every getter below consults the first two before it touches the array,
            ' so they must be set here.
            MyBase.New(exception, cancelled, userState)
            ' Only the reference is stored, so the array is shared with whoever built it. Changing
            ' one of its slots later changes what the getters return.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' Error is set. Otherwise it throws an InvalidOperationException when Cancelled is
                ' True. A failed or cancelled call therefore never reaches the array read on the
                ' next line.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 feeds Result. CType from Object to String uses the Visual Basic runtime
                ' conversion, so a Nothing slot yields Nothing, and a boxed number such as 5 comes
                ' back as the text "5" instead of failing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oListaFicheros() As clsFicheroFactura()
            Get
                ' The status check runs on every property read, not once per object. After a
                ' failure, reading oListaFicheros throws again even if Result was already read and
                ' threw.
                Me.RaiseExceptionIfNecessary
                ' Slot 1 must hold a clsFicheroFactura array or Nothing, and any other object
                ' makes this cast throw InvalidCastException. If results has only one entry, this
                ' line throws IndexOutOfRangeException, so a successful completion needs at least
                ' two slots.
                Return CType(Me.results(1),clsFicheroFactura())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ObtieneDiagnosticoLorsaRexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the class above: slot 0 holds the String result and slot 1 the
        ''' clsFicheroFactura array, each read by position.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' When the call succeeded, exception is Nothing and cancelled is False. In that case
        ''' results has to be a real array, because nothing else stands between the getters and the
        ''' indexing.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' If exception is Nothing and cancelled is False but results was passed as
                ' Nothing, this check passes. The next line then throws NullReferenceException
                ' rather than a meaningful error.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in slot 0 reaches the caller as a Nothing string, not an empty one.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oListaFicheros() As clsFicheroFactura()
            Get
                ' The check comes before the index on purpose. With an error stored, the array may
                ' be Nothing or too short without ever causing an index fault.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot passes through the cast unchanged, so callers must test the
                ' returned array for Nothing before reading its Length.
                Return CType(Me.results(1),clsFicheroFactura())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class autenticar_GALLEREN_IPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only slot 0 is read in this class; any entries past index 0 are never exposed.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The results array may hold a single entry here, since no getter looks beyond index 0.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsDatosCliente
            Get
                ' When cancelled is True and exception is Nothing, this throws
                ' InvalidOperationException. When both are set, the wrapped error wins, because
                ' Error is checked first.
                Me.RaiseExceptionIfNecessary
                ' This is a reference-type cast: a Nothing slot returns Nothing without error,
                ' while an object of another type throws InvalidCastException. A clsDatosCliente
                ' caller must therefore handle Nothing itself.
                Return CType(Me.results(0),clsDatosCliente)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RecuperarFacturaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds a single meaningful slot: index 0 carries the clsFicheroFactura result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' userState is passed through untouched so a handler can tell which of several outstanding
        ''' calls this completion belongs to.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFicheroFactura
            Get
                ' Reading Result on a cancelled completion throws. Handlers should test Cancelled
                ' and Error first if they want to avoid exceptions.
                Me.RaiseExceptionIfNecessary
                ' Unlike the classes that return arrays of clsFicheroFactura, this reads one
                ' object from slot 0. An array stored there would fail the cast with
                ' InvalidCastException.
                Return CType(Me.results(0),clsFicheroFactura)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RecuperarAlbaranCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots are expected: index 0 for the clsFicheroFactura result and index 1 for the
        ''' sSolicitante string.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Both getters depend on the array having at least two entries whenever Error is Nothing
        ''' and Cancelled is False.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFicheroFactura
            Get
                ' Each getter repeats this check independently, so the order in which a handler
                ' reads the two properties makes no difference to the exceptions raised.
                Me.RaiseExceptionIfNecessary
                ' The object in slot 0 is returned by reference, not copied. Changes a caller
                ' makes to it are seen by later reads of Result.
                Return CType(Me.results(0),clsFicheroFactura)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sSolicitante() As String
            Get
                ' Even when only sSolicitante is wanted, a stored error still surfaces here as
                ' TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Slot 1 is converted with the runtime String conversion. For example, a boxed
                ' True in that slot would come back as the text "True".
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class NuevaVersionNoCOCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 carries a Boolean and slot 1 a message string for the same completion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Boxing means the Boolean in slot 0 arrives as an Object. It is only unboxed and
            ' converted when Result is read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A cancelled completion throws here instead of returning False, so False from
                ' Result always means the value in slot 0 converted to False.
                Me.RaiseExceptionIfNecessary
                ' Converting Nothing to Boolean yields False, so an empty slot 0 cannot be told
                ' apart from a real False. A boxed string such as "True" would also be converted
                ' to True by the runtime.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sMensaje() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' sMensaje sits at index 1. With a one-element array, this throws
                ' IndexOutOfRangeException even though Result reads fine.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CambioPasswordIMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' One slot only: index 0 holds the clsRespuesta returned for this completion.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor performs no validation; a wrong length or wrong slot type only shows up
        ''' when a getter runs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                ' Because the check precedes the read, an error recorded with a Nothing results
                ' array surfaces as TargetInvocationException, not NullReferenceException.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot gives a Nothing clsRespuesta; any other type throws
                ' InvalidCastException.
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CambioEmailIMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single-slot layout as the previous class, also yielding a clsRespuesta from index
        ''' 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Error, Cancelled and UserState remain readable on the base class without triggering any
        ''' exception, unlike Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                ' Accessing Result is the point at which a stored failure is rethrown. Code that
                ' only inspects Error never sees a throw.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in slot 0 is returned as Nothing rather than raising an error.
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscarListaBonosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 carries a respuestaListaBonos object; nothing else is read from the array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Completion data for one call is fixed at construction; there is no way to replace the
        ''' array later through this class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As respuestaListaBonos
            Get
                ' Throws InvalidOperationException for a cancelled call that recorded no
                ' exception.
                Me.RaiseExceptionIfNecessary
                ' The cast keeps the object as stored, so a Nothing slot yields Nothing and a
                ' foreign type raises InvalidCastException.
                Return CType(Me.results(0),respuestaListaBonos)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscarListaBonosCliDesdeIMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 holds a respuestaListaBonosCli, the same result type as the class that follows.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Identical constructor shape across all these classes: results first, then exception,
        ''' cancelled flag and user state in that order.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As respuestaListaBonosCli
            Get
                ' Checked on each read, so repeated reads after a failure keep throwing rather
                ' than caching a value.
                Me.RaiseExceptionIfNecessary
                ' The same respuestaListaBonosCli instance is returned on every read, since the
                ' slot is not copied.
                Return CType(Me.results(0),respuestaListaBonosCli)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscarListaBonosCliCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A single-entry array is enough here, because only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' No argument is checked; a Nothing results paired with a Nothing exception only fails
        ''' later, at the array read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As respuestaListaBonosCli
            Get
                ' A stored error is wrapped, so handlers find the original exception in
                ' InnerException.
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing unchanged when slot 0 is empty.
                Return CType(Me.results(0),respuestaListaBonosCli)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RenovarBonoClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the clsRespuestaBonoRenovado result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The exception argument is exposed later as Error by the base class, and as the inner
        ''' exception of the getter's throw.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuestaBonoRenovado
            Get
                ' A cancelled call without an error throws InvalidOperationException here.
                Me.RaiseExceptionIfNecessary
                ' Wrong object types in slot 0 fail with InvalidCastException at read time, not at
                ' construction.
                Return CType(Me.results(0),clsRespuestaBonoRenovado)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RenovarBonoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as the class above: one slot carrying clsRespuestaBonoRenovado.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Construction never throws on content, so a malformed array is only detected by reading
        ''' Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuestaBonoRenovado
            Get
                ' Guards the read below so that a failed call cannot yield a partial or missing
                ' result silently.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot returns Nothing; callers must handle that case.
                Return CType(Me.results(0),clsRespuestaBonoRenovado)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class condicionesComercialesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds a clsRespuestaCondiciones; it is the only value this class exposes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array and flags are passed together so that Result can decide between returning a
        ''' value and rethrowing.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuestaCondiciones
            Get
                ' Throws before indexing, so a Nothing array is harmless when an error or
                ' cancellation was recorded.
                Me.RaiseExceptionIfNecessary
                ' The cast passes Nothing through and rejects other types with
                ' InvalidCastException.
                Return CType(Me.results(0),clsRespuestaCondiciones)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class Recibir_mailings_renovacion_bonoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single slot at index 0, read as clsRespuesta.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' userState is handed to the base class unchanged and is never inspected here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                ' After a cancellation, this throws InvalidOperationException on every read.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot gives back Nothing instead of an empty clsRespuesta.
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscarEstadisticasObjetivosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 carries a clsRespuestaEstadisticas, the same result type as the next two
        ''' classes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' With cancelled True, the results contents are irrelevant, since every getter throws
        ''' before reading them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuestaEstadisticas
            Get
                ' Wraps any stored error in TargetInvocationException before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' Returns the object stored in slot 0 by reference.
                Return CType(Me.results(0),clsRespuestaEstadisticas)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GuardarEstadisticasObjetivosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single-slot layout yielding clsRespuestaEstadisticas.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Results are stored as given; a one-element array is all Result needs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuestaEstadisticas
            Get
                ' Checked first, so Error takes precedence over Cancelled when both are set.
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 is returned as Nothing.
                Return CType(Me.results(0),clsRespuestaEstadisticas)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscarEstadisticasConsumosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Slot 0 again holds a clsRespuestaEstadisticas.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Builds the base state first, so that RaiseExceptionIfNecessary has Error and Cancelled
        ''' available.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuestaEstadisticas
            Get
                ' Every read of Result performs this check anew.
                Me.RaiseExceptionIfNecessary
                ' An object of another type in slot 0 raises InvalidCastException.
                Return CType(Me.results(0),clsRespuestaEstadisticas)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class BuscarEstadisticasServicioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds a clsRespuestaEstadisticaServicio, a different type from the three
        ''' preceding statistics classes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' No length check is made on results; index 0 must exist whenever the call succeeded.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuestaEstadisticaServicio
            Get
                ' A cancelled call throws here before any cast is tried.
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing unchanged when the slot is empty.
                Return CType(Me.results(0),clsRespuestaEstadisticaServicio)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CrearCasoLorsaRexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: index 0 a String result and index 1 a cls_ZES_FO_EXPED object.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The array must carry at least two entries on success, or reading oCasoOUT throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws instead of returning when Error or Cancelled is set.
                Me.RaiseExceptionIfNecessary
                ' A boxed non-string in slot 0 is converted to text by the runtime rather than
                ' rejected.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oCasoOUT() As cls_ZES_FO_EXPED
            Get
                ' oCasoOUT has its own check, so reading it alone still surfaces a stored failure.
                Me.RaiseExceptionIfNecessary
                ' Slot 1 must be a cls_ZES_FO_EXPED or Nothing; any other type throws
                ' InvalidCastException.
                Return CType(Me.results(1),cls_ZES_FO_EXPED)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CrearNuevoCasoLorsaRexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same two-slot layout as the class above: a String at 0 and a cls_ZES_FO_EXPED at 1.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Works identically to the other constructors; only the getters differ in which slots they
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled call yields InvalidOperationException here.
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 comes back as a Nothing string.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oCasoOUT() As cls_ZES_FO_EXPED
            Get
                ' Repeats the status check, so the two properties can be read in either order.
                Me.RaiseExceptionIfNecessary
                ' The object in slot 1 is returned by reference, not copied.
                Return CType(Me.results(1),cls_ZES_FO_EXPED)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RecuperaCasoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots are read: index 0 a String, index 1 a Byte array and index 2 another String.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' A successful completion needs at least three entries. With two, reading sEsquema throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before the array is read when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is converted with the runtime String conversion.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oFichero() As Byte()
            Get
                ' The check runs again here, so a handler that reads only oFichero still sees any
                ' stored failure.
                Me.RaiseExceptionIfNecessary
                ' The Byte array is returned as the same instance held in slot 1, so writes into
                ' it change what later reads return. A Nothing slot returns Nothing.
                Return CType(Me.results(1),Byte())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sEsquema() As String
            Get
                ' Guards the highest index, 2, the one most likely to be missing from a short
                ' array.
                Me.RaiseExceptionIfNecessary
                ' sEsquema comes from slot 2, after the file bytes in slot 1.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RecuperaLogoOpticoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: a String at index 0 and a Byte array at index 1.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The Byte array travels inside the Object array, boxed as a reference, and is only cast
        ''' back when read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A stored error surfaces here wrapped in TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Returns slot 0 as a String; Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oFichero() As Byte()
            Get
                ' Each property repeats the check, so neither is safe to read after a failure.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot yields a Nothing array, so check for Nothing before reading
                ' Length.
                Return CType(Me.results(1),Byte())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RecuperaAvatarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same String and Byte array layout as the class above.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Two entries must be present on success for oFichero to be readable.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Cancellation without an error throws InvalidOperationException here.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is converted to String by the runtime.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oFichero() As Byte()
            Get
                ' Checked on every access, not just the first.
                Me.RaiseExceptionIfNecessary
                ' The same Byte array instance stored in slot 1 is returned.
                Return CType(Me.results(1),Byte())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ModificaCasoLorsaRexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only slot 0, a String, is exposed by this class.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' A one-element array suffices, because no getter reads past index 0.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws when Error or Cancelled is set, before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot returns a Nothing string, not an empty one.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ListaCasosLorsaRexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: a String at index 0 and a clsListaCasos at index 1.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Both slots must exist on success, or oListaCasos throws IndexOutOfRangeException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A stored error is rethrown wrapped, with the original in InnerException.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is converted by the runtime String conversion.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oListaCasos() As clsListaCasos
            Get
                ' oListaCasos has its own guard, independent of whether Result was read.
                Me.RaiseExceptionIfNecessary
                ' Slot 1 must hold a clsListaCasos or Nothing; otherwise InvalidCastException.
                Return CType(Me.results(1),clsListaCasos)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SubirFicheroLorsaRexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0, a String, is exposed.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The results reference is kept as passed, with no copying or checking.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws InvalidOperationException for a cancelled call with no error.
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 gives back Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SubeDiagnosticoDesdeOftalmCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: a String at index 0 and a clsRespuesta at index 1. The next two classes share
        ''' this layout.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' A successful completion needs two entries for oRespuesta to be readable.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Guards the read so that failures surface as exceptions instead of default
                ' values.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is converted to String; a Nothing slot gives Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oRespuesta() As clsRespuesta
            Get
                ' Checked separately, so reading oRespuesta first still reports a stored error.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in slot 1 passes through; any other type throws InvalidCastException.
                Return CType(Me.results(1),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RechazarDiagnosticoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same String and clsRespuesta layout as the class above.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Construction accepts any array; its shape is only checked when a getter reads it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Error is tested before Cancelled, so a call that has both reports the error.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 goes through the runtime String conversion.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oRespuesta() As clsRespuesta
            Get
                ' Repeats the check for this property.
                Me.RaiseExceptionIfNecessary
                ' Returns the clsRespuesta in slot 1 by reference.
                Return CType(Me.results(1),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SubeValoracionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A String at index 0 and a clsRespuesta at index 1, as in the two classes above.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Requires two entries on success.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before indexing when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oRespuesta() As clsRespuesta
            Get
                ' Each read triggers the check again.
                Me.RaiseExceptionIfNecessary
                ' Slot 1 must be a clsRespuesta or Nothing.
                Return CType(Me.results(1),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RecuperaValoracionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A String at index 0 and a clsFicheroFactura array at index 1, matching the first two
        ''' classes in this file.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Both slots must be present on success.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A stored error surfaces as TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is converted to String by the runtime.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oListaFicheros() As clsFicheroFactura()
            Get
                ' oListaFicheros repeats the guard independently of Result.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot gives a Nothing array; test for it before looping.
                Return CType(Me.results(1),clsFicheroFactura())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class EnviaMensajeLorsaRexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: a clsRespuesta at index 0 and Strings at indices 1 and 2. Unlike most
        ''' classes here, Result is not the String.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' On success the array needs at least three entries, or sMensajeError throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                ' Cancellation without an error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is cast as a reference type: Nothing passes through and other types throw
                ' InvalidCastException.
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sTextoTodo() As String
            Get
                ' sTextoTodo has its own guard.
                Me.RaiseExceptionIfNecessary
                ' Slot 1 is converted to String by the runtime.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sMensajeError() As String
            Get
                ' Guards index 2, the last slot this class reads.
                Me.RaiseExceptionIfNecessary
                ' sMensajeError comes from slot 2; a Nothing there yields Nothing.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class LogoBuscadorWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots: a Boolean at index 0 and a String at index 1.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Two entries are required on success for Ruta to be readable.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A failed or cancelled call throws here instead of returning False.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot converts to False, so an empty result reads the same as a genuine
                ' False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Ruta() As String
            Get
                ' Ruta repeats the status check.
                Me.RaiseExceptionIfNecessary
                ' Slot 1 goes through the runtime String conversion.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class EnviaMensajesOptOftCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same three-slot layout as EnviaMensajeLorsaRexCompletedEventArgs: a clsRespuesta
        ''' followed by two Strings.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' At least three entries are needed on success.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                ' Throws before the array is read when Error or Cancelled is set.
                Me.RaiseExceptionIfNecessary
                ' Returns the clsRespuesta in slot 0 by reference; Nothing stays Nothing.
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sTextoTodo() As String
            Get
                ' Checked again for this property.
                Me.RaiseExceptionIfNecessary
                ' Slot 1 is converted to String.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sMensajeError() As String
            Get
                ' Guards the read of index 2.
                Me.RaiseExceptionIfNecessary
                ' A short array throws IndexOutOfRangeException here even when the other two
                ' properties read fine.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ObtieneCasoLorsaRexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: a String at index 0, a clsFicheroFactura array at index 1 and a
        ''' cls_ZES_FO_EXPED at index 2.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' A successful completion must supply all three entries, or oCaso throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A stored error is rethrown wrapped in TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is converted by the runtime String conversion.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oListaFicheros() As clsFicheroFactura()
            Get
                ' oListaFicheros has its own guard.
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot yields a Nothing array.
                Return CType(Me.results(1),clsFicheroFactura())
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oCaso() As cls_ZES_FO_EXPED
            Get
                ' Guards index 2, the last slot read in this file.
                Me.RaiseExceptionIfNecessary
                ' Slot 2 must hold a cls_ZES_FO_EXPED or Nothing; other types throw
                ' InvalidCastException.
                Return CType(Me.results(2),cls_ZES_FO_EXPED)
            End Get
        End Property
    End Class
    
End Namespace
