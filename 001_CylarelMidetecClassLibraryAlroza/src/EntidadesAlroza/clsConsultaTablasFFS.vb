Imports System.Data

Namespace EntidadesAlroza
''' <summary>
''' A plain holder for values passed together: a DataTable or DataSet, a text string, date bounds,
''' product and job keys, numeric ids, and two groups of per-side limit values. It does not inherit
''' Bindable, so none of its setters raise change events.
''' </summary>
Public Class clsConsultaTablasFFS

    ''' <summary>
    ''' oDataTable and oDataSet are separate. Setting one neither adds the table to the set nor
    ''' reads it from there, so a caller has to look at whichever one the producer filled.
    ''' </summary>
    Private _oDataTable As DataTable
    Public Property oDataTable() As DataTable
        Get
            Return _oDataTable
        End Get
        Set(ByVal value As DataTable)
            _oDataTable = value
        End Set
    End Property
    Private _oDataSet As DataSet
    Public Property oDataSet() As DataSet
        Get
            Return _oDataSet
        End Get
        Set(ByVal value As DataSet)
            _oDataSet = value
        End Set
    End Property
    Private _sCadena As String
    Public Property sCadena() As String
        Get
            Return _sCadena
        End Get
        Set(ByVal value As String)
            _sCadena = value
        End Set
    End Property
    ''' <summary>
    ''' FechaModificacion is a Date, so an unset value is Date.MinValue (1/1/0001). FECHA_DESDE and
    ''' FECHA_HASTA are strings that start as Nothing and are not parsed or checked for order here.
    ''' </summary>
    Private _FechaModificacion As Date
    Public Property FechaModificacion() As Date
        Get
            Return _FechaModificacion
        End Get
        Set(ByVal value As Date)
            _FechaModificacion = value
        End Set
    End Property
    Private _FECHA_DESDE As String
    Public Property FECHA_DESDE() As String
        Get
            Return _FECHA_DESDE
        End Get
        Set(ByVal value As String)
            _FECHA_DESDE = value
        End Set
    End Property
    Private _FECHA_HASTA As String
    Public Property FECHA_HASTA() As String
        Get
            Return _FECHA_HASTA
        End Get
        Set(ByVal value As String)
            _FECHA_HASTA = value
        End Set
    End Property
    Private _sProducto As String
    Public Property sProducto() As String
        Get
            Return _sProducto
        End Get
        Set(ByVal value As String)
            _sProducto = value
        End Set
    End Property
    ''' <summary>
    ''' sJOB and sID_JOB are two independent strings; neither is derived from the other.
    ''' </summary>
    Private _sJOB As String
    Public Property sJOB() As String
        Get
            Return _sJOB
        End Get
        Set(ByVal value As String)
            _sJOB = value
        End Set
    End Property
    Private _sID_JOB As String
    Public Property sID_JOB() As String
        Get
            Return _sID_JOB
        End Get
        Set(ByVal value As String)
            _sID_JOB = value
        End Set
    End Property
    ''' <summary>
    ''' The Boolean and Integer members start at False and 0, which cannot be told apart from values
    ''' deliberately set to False or 0.
    ''' </summary>
    Private _bOMAIN As Boolean
    Public Property bOMAIN() As Boolean
        Get
            Return _bOMAIN
        End Get
        Set(ByVal value As Boolean)
            _bOMAIN = value
        End Set
    End Property
    Private _iIDFabricante As Integer
    Public Property iIDFabricante() As Integer
        Get
            Return _iIDFabricante
        End Get
        Set(ByVal value As Integer)
            _iIDFabricante = value
        End Set
    End Property
    Private _iIDFamilia As Integer
    Public Property iIDFamilia() As Integer
        Get
            Return _iIDFamilia
        End Get
        Set(ByVal value As Integer)
            _iIDFamilia = value
        End Set
    End Property
    Private _bConPrisma As Boolean
    Public Property bConPrisma() As Boolean
        Get
            Return _bConPrisma
        End Get
        Set(ByVal value As Boolean)
            _bConPrisma = value
        End Set
    End Property
    ''' <summary>
    ''' The OD and OI groups hold the same four values, one group each. All are strings, and nothing
    ''' here converts them or checks that a min value is below its max.
    ''' </summary>
    Private _sBaseOptimaOD As String
    Public Property sBaseOptimaOD() As String
        Get
            Return _sBaseOptimaOD
        End Get
        Set(ByVal value As String)
            _sBaseOptimaOD = value
        End Set
    End Property
    Private _sMinFRNTOD As String
    Public Property sMinFRNTOD() As String
        Get
            Return _sMinFRNTOD
        End Get
        Set(ByVal value As String)
            _sMinFRNTOD = value
        End Set
    End Property
    Private _sMaxFRNTOD As String
    Public Property sMaxFRNTOD() As String
        Get
            Return _sMaxFRNTOD
        End Get
        Set(ByVal value As String)
            _sMaxFRNTOD = value
        End Set
    End Property
    Private _sMinDIAMOD As String
    Public Property sMinDIAMOD() As String
        Get
            Return _sMinDIAMOD
        End Get
        Set(ByVal value As String)
            _sMinDIAMOD = value
        End Set
    End Property
    Private _sBaseOptimaOI As String
    Public Property sBaseOptimaOI() As String
        Get
            Return _sBaseOptimaOI
        End Get
        Set(ByVal value As String)
            _sBaseOptimaOI = value
        End Set
    End Property
    Private _sMinFRNTOI As String
    Public Property sMinFRNTOI() As String
        Get
            Return _sMinFRNTOI
        End Get
        Set(ByVal value As String)
            _sMinFRNTOI = value
        End Set
    End Property
    Private _sMaxFRNTOI As String
    Public Property sMaxFRNTOI() As String
        Get
            Return _sMaxFRNTOI
        End Get
        Set(ByVal value As String)
            _sMaxFRNTOI = value
        End Set
    End Property
    Private _sMinDIAMOI As String
    Public Property sMinDIAMOI() As String
        Get
            Return _sMinDIAMOI
        End Get
        Set(ByVal value As String)
            _sMinDIAMOI = value
        End Set
    End Property

End Class
End Namespace
