Namespace EntidadesAlroza
''' <summary>
''' Plain property bag with no base class, so it has no change notification; every setter only
''' stores the value.
''' </summary>
Public Class clsRegistroUsos

    ''' <summary>
    ''' Text fields start as Nothing and are stored without trimming or validation.
    ''' </summary>
    Private _sCLIENTE As String
    Public Property sCLIENTE() As String
        Get
            Return _sCLIENTE
        End Get
        Set(ByVal value As String)
            _sCLIENTE = value
        End Set
    End Property
    Private _sTOKEN_REGISTRO As String
    Public Property sTOKEN_REGISTRO() As String
        Get
            Return _sTOKEN_REGISTRO
        End Get
        Set(ByVal value As String)
            _sTOKEN_REGISTRO = value
        End Set
    End Property
    Private _sORGANIZACION As String
    Public Property sORGANIZACION() As String
        Get
            Return _sORGANIZACION
        End Get
        Set(ByVal value As String)
            _sORGANIZACION = value
        End Set
    End Property
    ''' <summary>
    ''' Date is a value type, so an unassigned Date field reads as Date.MinValue rather than
    ''' Nothing. A reader that needs to tell "not set" apart has to compare against that value.
    ''' </summary>
    Private _dFECHA As Date
    Public Property dFECHA() As Date
        Get
            Return _dFECHA
        End Get
        Set(ByVal value As Date)
            _dFECHA = value
        End Set
    End Property
    ''' <summary>
    ''' dFECHA_INICIO and dFECHA_FIN are independent; nothing here checks that the start comes
    ''' before the end.
    ''' </summary>
    Private _dFECHA_INICIO As Date
    Public Property dFECHA_INICIO() As Date
        Get
            Return _dFECHA_INICIO
        End Get
        Set(ByVal value As Date)
            _dFECHA_INICIO = value
        End Set
    End Property
    Private _dFECHA_FIN As Date
    Public Property dFECHA_FIN() As Date
        Get
            Return _dFECHA_FIN
        End Get
        Set(ByVal value As Date)
            _dFECHA_FIN = value
        End Set
    End Property
    ''' <summary>
    ''' Version values are free text, so comparing them as strings does not order them numerically;
    ''' for example, "10" sorts before "9".
    ''' </summary>
    Private _sVERSION_ALROZA As String
    Public Property sVERSION_ALROZA() As String
        Get
            Return _sVERSION_ALROZA
        End Get
        Set(ByVal value As String)
            _sVERSION_ALROZA = value
        End Set
    End Property
    Private _sVERSION_WINDOWS As String
    Public Property sVERSION_WINDOWS() As String
        Get
            Return _sVERSION_WINDOWS
        End Get
        Set(ByVal value As String)
            _sVERSION_WINDOWS = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as given, with no format check or case normalisation.
    ''' </summary>
    Private _sMAC As String
    Public Property sMAC() As String
        Get
            Return _sMAC
        End Get
        Set(ByVal value As String)
            _sMAC = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the Date fields, this one is a String, so it gets no Date.MinValue default and no
    ''' parsing, and it reads Nothing until set.
    ''' </summary>
    Private _sFECHA_OFERTA As String
    Public Property sFECHA_OFERTA() As String
        Get
            Return _sFECHA_OFERTA
        End Get
        Set(ByVal value As String)
            _sFECHA_OFERTA = value
        End Set
    End Property
    Private _sPANTALLA As String
    Public Property sPANTALLA() As String
        Get
            Return _sPANTALLA
        End Get
        Set(ByVal value As String)
            _sPANTALLA = value
        End Set
    End Property
    Private _sUSO As String
    Public Property sUSO() As String
        Get
            Return _sUSO
        End Get
        Set(ByVal value As String)
            _sUSO = value
        End Set
    End Property
    Private _sFUNCION As String
    Public Property sFUNCION() As String
        Get
            Return _sFUNCION
        End Get
        Set(ByVal value As String)
            _sFUNCION = value
        End Set
    End Property
    ''' <summary>
    ''' The error fields are separate strings and setting one never fills the others, so a record
    ''' can carry a message with no trace, or the reverse.
    ''' </summary>
    Private _sRESULTADO_ERROR As String
    Public Property sRESULTADO_ERROR() As String
        Get
            Return _sRESULTADO_ERROR
        End Get
        Set(ByVal value As String)
            _sRESULTADO_ERROR = value
        End Set
    End Property
    Private _sMENSAJE_ERROR As String
    Public Property sMENSAJE_ERROR() As String
        Get
            Return _sMENSAJE_ERROR
        End Get
        Set(ByVal value As String)
            _sMENSAJE_ERROR = value
        End Set
    End Property
    Private _sTRAZAS_ERROR As String
    Public Property sTRAZAS_ERROR() As String
        Get
            Return _sTRAZAS_ERROR
        End Get
        Set(ByVal value As String)
            _sTRAZAS_ERROR = value
        End Set
    End Property
    ''' <summary>
    ''' C_VAR_0 through C_VAR_5 are generic String slots with no meaning given by this class; each
    ''' starts as Nothing and is stored as assigned.
    ''' </summary>
    Private _C_VAR_0 As String
    Public Property C_VAR_0() As String
        Get
            Return _C_VAR_0
        End Get
        Set(ByVal value As String)
            _C_VAR_0 = value
        End Set
    End Property
    Private _C_VAR_1 As String
    Public Property C_VAR_1() As String
        Get
            Return _C_VAR_1
        End Get
        Set(ByVal value As String)
            _C_VAR_1 = value
        End Set
    End Property
    Private _C_VAR_2 As String
    Public Property C_VAR_2() As String
        Get
            Return _C_VAR_2
        End Get
        Set(ByVal value As String)
            _C_VAR_2 = value
        End Set
    End Property
    Private _C_VAR_3 As String
    Public Property C_VAR_3() As String
        Get
            Return _C_VAR_3
        End Get
        Set(ByVal value As String)
            _C_VAR_3 = value
        End Set
    End Property
    Private _C_VAR_4 As String
    Public Property C_VAR_4() As String
        Get
            Return _C_VAR_4
        End Get
        Set(ByVal value As String)
            _C_VAR_4 = value
        End Set
    End Property
    Private _C_VAR_5 As String
    Public Property C_VAR_5() As String
        Get
            Return _C_VAR_5
        End Get
        Set(ByVal value As String)
            _C_VAR_5 = value
        End Set
    End Property

End Class
End Namespace
