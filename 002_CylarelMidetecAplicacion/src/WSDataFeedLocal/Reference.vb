' Carries the outcome of asynchronous web-service calls to the code that handles their completion.
' Each class extends AsyncCompletedEventArgs with an untyped Object array and exposes read-only
' properties that each read one fixed slot of that array and convert it to a declared type. Every
' getter first calls RaiseExceptionIfNecessary, so reading any value after a failed or cancelled
' call throws instead of returning data. The slot layouts fall into a few families: code, message
' and serialized text at 0 to 2; a Result in slot 0 followed by code and message; code and message
' alone; or a single String Result. Nothing checks the array's length or element types, so the
' array given to a constructor has to match the positions its class reads.
Option Strict On
Option Explicit On

Namespace WSDataFeedLocal
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaCalculoBasesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Fixed positions for this call: slot 0 the Integer return code, 1 the message, 2 the
        ''' serialized string, 3 and 4 two DataTables. This is the widest layout in the file. An
        ''' array with fewer than five entries makes dtDatosBlankRange throw
        ''' IndexOutOfRangeException while the earlier getters still work.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build one. exception, cancelled and userState
        ''' go to the base class, which exposes them as Error, Cancelled and UserState and never
        ''' changes them afterwards.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeps a reference to the caller's array, not a copy. Values are neither checked nor
            ' converted here; each property converts its slot when it is read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                ' The base method throws a TargetInvocationException wrapping Error when Error is
                ' set, and otherwise an InvalidOperationException when Cancelled is True. That
                ' state is fixed at construction, so for one instance either every getter throws
                ' or none does.
                Me.RaiseExceptionIfNecessary
                ' CType from Object to Integer uses the Visual Basic conversion rules rather than
                ' a plain unbox. A boxed 7 gives 7, the String "7" also gives 7, Nothing gives 0,
                ' and non-numeric text throws InvalidCastException. A return code of 0 therefore
                ' looks the same as an empty slot.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The String conversion accepts any convertible value. If a boxed Integer 3 ended
                ' up in this slot it would come back as "3" instead of failing, so a slot mix-up
                ' shows up as wrong text, not as an exception.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' resultSerialized is slot 2 in every class of this file that has no Result in
                ' front of it. Each read stands alone, so the code or message does not have to be
                ' read first.
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property dtBases() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' A DataTable cast is a reference conversion: the object in slot 3 is returned as
                ' it is, Nothing stays Nothing, and any other type, a DataSet included, throws
                ' InvalidCastException. While the array is unchanged, every read returns the same
                ' table instance.
                Return CType(Me.results(3),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property dtDatosBlankRange() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 4 is the highest index read anywhere in this file. Reading it does not
                ' depend on dtBases having been read.
                Return CType(Me.results(4),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class pruebaAlrozaConsultaCreditoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' One-slot layout: only index 0 is read, and it holds a String. Any further entries in the
        ''' array are ignored.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A value that is not a String, such as a boxed Integer or Boolean, is converted
                ' to its text by the Visual Basic rules rather than rejected.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class pruebaFormasMNCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A zero-length array still constructs, but Result then throws IndexOutOfRangeException
        ''' once the error check has passed.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Same single-slot layout as pruebaAlrozaConsultaCreditoCompletedEventArgs.
                ' Nothing in slot 0 comes back as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaCalculoCurvasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: return code, message and serialized string at indexes 0, 1 and 2.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Same first three slots as AlrozaCalculoBasesCompletedEventArgs, without the two
                ' DataTable slots. A two-table array would still read correctly here; the extra
                ' slots are ignored.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1 is read on its own terms. MENSAJE_ERROR is not derived from
                ' CODIGO_RETORNO, so the two can disagree and the caller decides which one to
                ' trust.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The serialized text is returned as it stands; parsing it back into objects is
                ' left to the caller.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaAreaVentaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots, in the same order as the other classes without a Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' No length check here. A one-element array builds without complaint, and the problem
            ' appears only as IndexOutOfRangeException when MENSAJE_ERROR or resultSerialized is
            ' read.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 0, since this class has no Result. This is the same layout as
                ' AlrozaCalculoCurvasCompletedEventArgs and
                ' AlrozaConsultaOfertaAlrozaCompletedEventArgs.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 2 converts to Nothing, which a caller that parses this text has
                ' to handle.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaOfertaAlrozaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: Integer code at 0, message at 1, serialized string at 2.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' With results = {5, "msg", Nothing}, this returns 5, MENSAJE_ERROR returns "msg"
                ' and resultSerialized returns Nothing. A boxed Long 5 would also give 5, but a
                ' Long beyond the Integer range throws OverflowException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaConfigCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Four slots: a String Result at 0, then return code, message and serialized string at 1,
        ''' 2 and 3.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Result and resultSerialized are both Strings, in slots 0 and 3. Swapping their
                ' indexes would compile and run with no error.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                ' Index 1, not 0. In this class slot 0 holds Result, so CODIGO_RETORNO,
                ' MENSAJE_ERROR and resultSerialized each sit one place later than in
                ' AlrozaCalculoCurvasCompletedEventArgs or
                ' AlrozaConsultaAreaVentaCompletedEventArgs. A getter copied from one of those
                ' classes would read the wrong slot without any error, because slot 0 here is also
                ' a String.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 2 is the message here, while in the three-slot classes slot 2 holds the
                ' serialized string. The same index means different things in the two layouts.
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 3 makes four elements the minimum for this class. With only three, this
                ' getter alone fails.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaGuardaOMAPersonalizadaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: a Boolean Result at 0, then return code and message at 1 and 2. There is no
        ''' serialized string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' The Boolean conversion follows Visual Basic rules: Nothing gives False, any
                ' nonzero number gives True, "True" and "False" parse, and other text throws
                ' InvalidCastException. False is therefore also what an empty slot produces.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1, because the Boolean takes slot 0. If the slots were mixed up, a Boolean
                ' True read through this Integer conversion would come back as -1, a number rather
                ' than an error.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The message is the last slot here, so a two-element array fails only at this
                ' getter.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaListaProductosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: a DataSet at 0, the return code at 1, the message at 2.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The DataSet returned is the instance stored in the array. Tables added or
                ' removed through it by one reader are seen by the next reader.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1, following the Result-first rule.
                ' AlrozaConsultaCreditoCompletedEventArgs, AlrozaConsultaOMACompletedEventArgs,
                ' AlrozaConsultaOMAFechaCompletedEventArgs,
                ' AlrozaConsultaPeticionFechaCompletedEventArgs and
                ' AlrozaConsultaListaFamiliasSTCompletedEventArgs share this three-slot DataSet
                ' layout.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The message is still readable when slot 0 holds Nothing, because each getter
                ' reads only its own slot.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaCreditoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Not to be confused with pruebaAlrozaConsultaCreditoCompletedEventArgs, whose single slot
        ''' holds a String. A one-slot array read through this class fails at CODIGO_RETORNO with
        ''' IndexOutOfRangeException, and a String in slot 0 fails at Result with
        ''' InvalidCastException.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Besides what the base class keeps, this reference is the only state, and no property
            ' sets it. Values change only if whoever owns the array changes its elements.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaOMACompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 is returned as Nothing, so a caller reaching into its Tables
                ' has to test for that first.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Code and message come after the DataSet, so this class needs an array of at
                ' least three elements.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaOMAFechaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Each property reads only its own slot, and nothing ties a nonzero CODIGO_RETORNO
                ' to an empty or missing DataSet. The caller decides how to combine the two.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaPeticionFechaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A String or DataTable in slot 0 fails here with InvalidCastException; no
                ' conversion into a DataSet takes place.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Given results = {ds, "12", "ok"}, this returns 12, because the Visual Basic
                ' conversion parses numeric text. Given {ds, "abc", "ok"}, it throws
                ' InvalidCastException.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaMacrosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots with a DataTable at 0, the return code at 1 and the message at 2. The
        ''' classes that follow share this layout unless noted.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' Unlike the DataSet-Result classes above, a DataSet in slot 0 throws
                ' InvalidCastException here.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaAnillasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same DataTable, code and message layout as AlrozaConsultaMacrosCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' The table is returned by reference. Rows changed by one handler are visible to
                ' any other code that holds this event data.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaMarcasLaserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' The message is not computed from the code, so a code of 0 can still come with
                ' message text, or a nonzero code with none.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaListaProductoFamiliasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns a DataTable, while AlrozaConsultaListaProductosCompletedEventArgs, with
                ' a similar name, returns a DataSet from the same slot.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaListaFamiliasSTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' This class returns a DataSet while the neighbouring
                ' AlrozaConsultaListaSTCompletedEventArgs and
                ' AlrozaConsultaListaProductoFamiliasCompletedEventArgs return a DataTable. Code
                ' handling these results cannot treat them alike.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1, as in every class here whose Result sits in slot 0.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaListaSTCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' DataTable in slot 0. A DataSet here throws InvalidCastException, unlike
                ' AlrozaConsultaListaFamiliasSTCompletedEventArgs, which expects one.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' An Integer code in slot 1 and a String message in slot 2, as in the other
                ' Result-first classes.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaRestriccionesEspesoresBordeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' Same three-slot DataTable layout as
                ' AlrozaConsultaRestriccionesEspesoresCompletedEventArgs. Nothing in slot 0 is
                ' returned as Nothing.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 1. A DataTable placed here by mistake throws InvalidCastException, because
                ' the Integer conversion accepts only convertible values.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaRestriccionesEspesoresCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 0 must hold a DataTable or Nothing for this getter to succeed.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Given results = {dt, 0, Nothing}, this returns 0 and MENSAJE_ERROR returns
                ' Nothing.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaDenominacionRawMaterialCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: a DataTable at 0, the return code at 1, the message at 2.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast does no copying, so the caller receives the very table stored in the
                ' array.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' If slot 2 holds Nothing, the result is Nothing, not an empty string.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaActualizaListaProductosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two slots and no data result: the return code and the message are the whole outcome of
        ''' the call.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' No Result here, so CODIGO_RETORNO is slot 0 and MENSAJE_ERROR is slot 1.
                ' AlrozaBorraConfigCompletedEventArgs, AlrozaInsertaConfigCompletedEventArgs,
                ' AlrozaActualizaMacrosTallaCompletedEventArgs,
                ' AlrozaActualizaMarcasLaserCompletedEventArgs and
                ' AlrozaActualizaEspesoresCompletedEventArgs share this two-slot layout.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1 holds the message here, while in the Result-first classes index 1 holds
                ' the code.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaBorraConfigCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' AlrozaConsultaConfigCompletedEventArgs reads its code from slot 1, while this
                ' class reads slot 0; the shift comes from that class's extra Result.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaInsertaConfigCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Same slot 0 as in the other two-slot classes. A String "3" here converts to 3.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaActualizaMacrosTallaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in slot 0 gives 0, so an unfilled slot cannot be told apart from a zero
                ' code.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaActualizaMarcasLaserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 0. A Boolean True here would convert to -1 under the Visual Basic rules.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaActualizaEspesoresCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' A two-element array is enough for this class, and extra entries go unread.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' With a one-element array, only this getter fails; with an empty array,
                ' CODIGO_RETORNO fails first.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
End Namespace
