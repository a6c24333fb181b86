' Defines the completion arguments that asynchronous web service calls pass to their completed
' events, with one class per operation. Each class keeps the object array produced by the call and
' exposes its slots as typed read-only properties. Every property getter first asks the
' AsyncCompletedEventArgs base to rethrow a stored error or report cancellation, and only then
' reads its slot. A handler should therefore check Error and Cancelled before touching the
' properties. Slot 0 carries the operation's main result, and any further slots carry the extra
' values that the same call returned.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class autenticar_OFTALMOLOGOCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array by reference exactly as supplied. Nothing here copies, resizes or
        ''' validates it, so its length and element types must match the indexes the properties
        ''' read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build these arguments. The base class
        ''' records exception, cancelled and userState, which later drive RaiseExceptionIfNecessary.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                ' Throws before the array is read if the call failed (a TargetInvocationException
                ' wrapping Error) or was cancelled (InvalidOperationException). A failed call
                ' whose results array is Nothing therefore never reaches the index below.
                Me.RaiseExceptionIfNecessary
                ' A slot of the wrong type raises InvalidCastException, and a Nothing slot comes
                ' back as Nothing.
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oDatosCliente() As clsDatosCliente
            Get
                Me.RaiseExceptionIfNecessary
                ' Reads the second slot of the same array. If the array has only one element, this
                ' getter throws IndexOutOfRangeException while Result still works.
                Return CType(Me.results(1),clsDatosCliente)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class UploadDatosJalmeNiaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same contract as the other constructors: index 0 must hold a clsRespuesta for Result to
        ''' succeed.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DescargaLecturasDatosJalmeNiaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsRespuesta
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsRespuesta)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property oListaDatos() As clsLecturaJalmeNia()
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast keeps the array as received, so an empty or Nothing list passes through
                ' unchanged to the caller.
                Return CType(Me.results(1),clsLecturaJalmeNia())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RenovarPasswordAlrozaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Here slot 0 is expected to hold a String rather than a clsRespuesta.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot yields Nothing, not an empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarListaDetallePuntosBonosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Only one slot is read, so any further elements in results are ignored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As respuestaListaDetallePuntosBonos
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),respuestaListaDetallePuntosBonos)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarImagenesCasoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType of a Nothing slot to Boolean gives False, so a missing value reads the
                ' same as an explicit False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sHTML() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 is read independently of slot 0, so a False Result does not stop this
                ' getter from returning whatever string the call stored.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property B64Imagen() As String()
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 2 is the third element, so this class needs an array of at least three
                ' entries.
                Return CType(Me.results(2),String())
            End Get
        End Property
    End Class
    
End Namespace
