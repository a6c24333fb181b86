Namespace EntidadesAlroza
''' <summary>
''' Every value except ETYP is kept as text, so this class does no numeric parsing or range checks,
''' and a value like "1,5" or "abc" is stored as is.
''' </summary>
Public Class clsBisel
    Inherits Bindable

    Private _SAFETY_BEVEL_ANT As String
    Public Property SAFETY_BEVEL_ANT() As String
        Get
            Return _SAFETY_BEVEL_ANT
        End Get
        Set(ByVal value As String)
            _SAFETY_BEVEL_ANT = value
            OnPropertyChanged("SAFETY_BEVEL_ANT")
        End Set
    End Property
    Private _SAFETY_BEVEL_POST As String
    Public Property SAFETY_BEVEL_POST() As String
        Get
            Return _SAFETY_BEVEL_POST
        End Get
        Set(ByVal value As String)
            _SAFETY_BEVEL_POST = value
            OnPropertyChanged("SAFETY_BEVEL_POST")
        End Set
    End Property
    ''' <summary>
    ''' ETYP is the only Integer here. A new instance starts it at 0, while the String fields start
    ''' as Nothing, so "not set" looks different for the two kinds.
    ''' </summary>
    Private _ETYP As Integer
    Public Property ETYP() As Integer
        Get
            Return _ETYP
        End Get
        Set(ByVal value As Integer)
            _ETYP = value
            OnPropertyChanged("ETYP")
        End Set
    End Property
    ''' <summary>
    ''' BEVM, BEVP and BEVC are three independent strings; setting one neither clears nor recomputes
    ''' the others.
    ''' </summary>
    Private _BEVM As String
    Public Property BEVM() As String
        Get
            Return _BEVM
        End Get
        Set(ByVal value As String)
            _BEVM = value
            OnPropertyChanged("BEVM")
        End Set
    End Property
    Private _BEVP As String
    Public Property BEVP() As String
        Get
            Return _BEVP
        End Get
        Set(ByVal value As String)
            _BEVP = value
            OnPropertyChanged("BEVP")
        End Set
    End Property
    Private _BEVC As String
    Public Property BEVC() As String
        Get
            Return _BEVC
        End Get
        Set(ByVal value As String)
            _BEVC = value
            OnPropertyChanged("BEVC")
        End Set
    End Property
    Private _BTILT As String
    Public Property BTILT() As String
        Get
            Return _BTILT
        End Get
        Set(ByVal value As String)
            _BTILT = value
            OnPropertyChanged("BTILT")
        End Set
    End Property
    Private _GWIDTH As String
    Public Property GWIDTH() As String
        Get
            Return _GWIDTH
        End Get
        Set(ByVal value As String)
            _GWIDTH = value
            OnPropertyChanged("GWIDTH")
        End Set
    End Property
    Private _GDEPTH As String
    Public Property GDEPTH() As String
        Get
            Return _GDEPTH
        End Get
        Set(ByVal value As String)
            _GDEPTH = value
            OnPropertyChanged("GDEPTH")
        End Set
    End Property
    Private _POLISH As String
    Public Property POLISH() As String
        Get
            Return _POLISH
        End Get
        Set(ByVal value As String)
            _POLISH = value
            OnPropertyChanged("POLISH")
        End Set
    End Property
    ''' <summary>
    ''' Neither this class nor Bindable overrides Equals, so two clsBisel objects compare by
    ''' reference. Two bevels with the same NOMBRE are still different entries for Contains or
    ''' IndexOf.
    ''' </summary>
    Private _NOMBRE As String
    Public Property NOMBRE() As String
        Get
            Return _NOMBRE
        End Get
        Set(ByVal value As String)
            _NOMBRE = value
            OnPropertyChanged("NOMBRE")
        End Set
    End Property
    ''' <summary>
    ''' EspesorMinimoLente is also text, so a caller comparing thicknesses has to convert it first;
    ''' compared as strings, "10" ranks below "9".
    ''' </summary>
    Private _EspesorMinimoLente As String
    Public Property EspesorMinimoLente() As String
        Get
            Return _EspesorMinimoLente
        End Get
        Set(ByVal value As String)
            _EspesorMinimoLente = value
            OnPropertyChanged("EspesorMinimoLente")
        End Set
    End Property

End Class
End Namespace
