Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace EntidadesAlroza
''' <summary>
''' Holds a customer's detail and settings record: mail addresses, organisation and channel, contact
''' data, configuration, thickness list, favourites and a return record. Every member that is not a
''' plain String is created with the instance, so a new object can be walked without Nothing checks
''' until a setter replaces a member.
''' </summary>
Public Class clsClienteDatos
    Inherits Bindable

    Private _MAIL_CURSO As String
    Public Property MAIL_CURSO() As String
        Get
            Return _MAIL_CURSO
        End Get
        Set(ByVal value As String)
            _MAIL_CURSO = value
            OnPropertyChanged("MAIL_CURSO")
        End Set
    End Property
    Private _MAIL_REPARTO As String
    Public Property MAIL_REPARTO() As String
        Get
            Return _MAIL_REPARTO
        End Get
        Set(ByVal value As String)
            _MAIL_REPARTO = value
            OnPropertyChanged("MAIL_REPARTO")
        End Set
    End Property
    ''' <summary>
    ''' email_1, email_2 and email_3 each get their own clsLISTAMAIL instance, so editing one never
    ''' changes the others. Assigning the same object to two of them would make them share it.
    ''' </summary>
    Private _email_1 As clsLISTAMAIL = New clsLISTAMAIL
    Public Property email_1() As clsLISTAMAIL
        Get
            Return _email_1
        End Get
        Set(ByVal value As clsLISTAMAIL)
            _email_1 = value
            OnPropertyChanged("email_1")
        End Set
    End Property
    Private _email_2 As clsLISTAMAIL = New clsLISTAMAIL
    Public Property email_2() As clsLISTAMAIL
        Get
            Return _email_2
        End Get
        Set(ByVal value As clsLISTAMAIL)
            _email_2 = value
            OnPropertyChanged("email_2")
        End Set
    End Property
    Private _email_3 As clsLISTAMAIL = New clsLISTAMAIL
    Public Property email_3() As clsLISTAMAIL
        Get
            Return _email_3
        End Get
        Set(ByVal value As clsLISTAMAIL)
            _email_3 = value
            OnPropertyChanged("email_3")
        End Set
    End Property
    Private _ORGANIZACION As String
    Public Property ORGANIZACION() As String
        Get
            Return _ORGANIZACION
        End Get
        Set(ByVal value As String)
            _ORGANIZACION = value
            OnPropertyChanged("ORGANIZACION")
        End Set
    End Property
    Private _CANAL As String
    Public Property CANAL() As String
        Get
            Return _CANAL
        End Get
        Set(ByVal value As String)
            _CANAL = value
            OnPropertyChanged("CANAL")
        End Set
    End Property
    Private _OPCION As String
    Public Property OPCION() As String
        Get
            Return _OPCION
        End Get
        Set(ByVal value As String)
            _OPCION = value
            OnPropertyChanged("OPCION")
        End Set
    End Property
    ''' <summary>
    ''' CUSTOMERNO is the source of CLIENTESAP. Setting it notifies only "CUSTOMERNO", so a binding
    ''' on CLIENTESAP is not refreshed by that event.
    ''' </summary>
    Private _CUSTOMERNO As String
    Public Property CUSTOMERNO() As String
        Get
            Return _CUSTOMERNO
        End Get
        Set(ByVal value As String)
            _CUSTOMERNO = value
            OnPropertyChanged("CUSTOMERNO")
        End Set
    End Property
    Private _ABTNR As String
    Public Property ABTNR() As String
        Get
            Return _ABTNR
        End Get
        Set(ByVal value As String)
            _ABTNR = value
            OnPropertyChanged("ABTNR")
        End Set
    End Property
    Private _PAFKT As String
    Public Property PAFKT() As String
        Get
            Return _PAFKT
        End Get
        Set(ByVal value As String)
            _PAFKT = value
            OnPropertyChanged("PAFKT")
        End Set
    End Property
    Private _DIRECCIONCONTACTO As New clsBAPICONTACT_ADDRESSDATA
    Public Property DIRECCIONCONTACTO() As clsBAPICONTACT_ADDRESSDATA
        Get
            Return _DIRECCIONCONTACTO
        End Get
        Set(ByVal value As clsBAPICONTACT_ADDRESSDATA)
            _DIRECCIONCONTACTO = value
            OnPropertyChanged("DIRECCIONCONTACTO")
        End Set
    End Property
    ''' <summary>
    ''' NEW_MAIL and MAILING are separate from MAIL_CURSO, MAIL_REPARTO and the three email_
    ''' objects; nothing here copies a value between them.
    ''' </summary>
    Private _NEW_MAIL As String
    Public Property NEW_MAIL() As String
        Get
            Return _NEW_MAIL
        End Get
        Set(ByVal value As String)
            _NEW_MAIL = value
            OnPropertyChanged("NEW_MAIL")
        End Set
    End Property
    Private _MAILING As String
    Public Property MAILING() As String
        Get
            Return _MAILING
        End Get
        Set(ByVal value As String)
            _MAILING = value
            OnPropertyChanged("MAILING")
        End Set
    End Property
    ''' <summary>
    ''' CONFIGURACION and DETALLES start as new instances rather than Nothing. A reader therefore
    ''' always gets an object, even before data is loaded, and cannot use Nothing to tell "not
    ''' loaded" from "loaded".
    ''' </summary>
    Private _CONFIGURACION As New clsZZDETITCLI_NET9
    Public Property CONFIGURACION() As clsZZDETITCLI_NET9
        Get
            Return _CONFIGURACION
        End Get
        Set(ByVal value As clsZZDETITCLI_NET9)
            _CONFIGURACION = value
            OnPropertyChanged("CONFIGURACION")
        End Set
    End Property
    Private _DETALLES As New clsZES_INET_DETCLI
    Public Property DETALLES() As clsZES_INET_DETCLI
        Get
            Return _DETALLES
        End Get
        Set(ByVal value As clsZES_INET_DETCLI)
            _DETALLES = value
            OnPropertyChanged("DETALLES")
        End Set
    End Property
    ''' <summary>
    ''' ESPESORES starts empty, with Count 0 on a new instance, and adding to it does not raise
    ''' PropertyChanged.
    ''' </summary>
    Private _ESPESORES As New List(Of clsZES_INET_ESPCLI)
    Public Property ESPESORES() As List(Of clsZES_INET_ESPCLI)
        Get
            Return _ESPESORES
        End Get
        Set(ByVal value As List(Of clsZES_INET_ESPCLI))
            _ESPESORES = value
            OnPropertyChanged("ESPESORES")
        End Set
    End Property
    Private _oRETURN As New clsBAPIRET1
    Public Property oRETURN() As clsBAPIRET1
        Get
            Return _oRETURN
        End Get
        Set(ByVal value As clsBAPIRET1)
            _oRETURN = value
            OnPropertyChanged("oRETURN")
        End Set
    End Property
    ''' <summary>
    ''' listaFavoritos and listaNoFavoritos are two distinct lists of the same type, and nothing
    ''' here keeps an item out of both. Moving an entry means removing it from one list and adding
    ''' it to the other.
    ''' </summary>
    Private _listaFavoritos As New List(Of clsFavoritos)
    Public Property listaFavoritos() As List(Of clsFavoritos)
        Get
            Return _listaFavoritos
        End Get
        Set(ByVal value As List(Of clsFavoritos))
            _listaFavoritos = value
            OnPropertyChanged("listaFavoritos")
        End Set
    End Property
    Private _listaNoFavoritos As New List(Of clsFavoritos)
    Public Property listaNoFavoritos() As List(Of clsFavoritos)
        Get
            Return _listaNoFavoritos
        End Get
        Set(ByVal value As List(Of clsFavoritos))
            _listaNoFavoritos = value
            OnPropertyChanged("listaNoFavoritos")
        End Set
    End Property
    Private _OMA_Cliente As String
    Public Property OMA_Cliente() As String
        Get
            Return _OMA_Cliente
        End Get
        Set(ByVal value As String)
            _OMA_Cliente = value
            OnPropertyChanged("OMA_Cliente")
        End Set
    End Property
    ''' <summary>
    ''' FLAG_NODEV is kept as a String, not a Boolean, so any text is accepted and a new instance
    ''' holds Nothing.
    ''' </summary>
    Private _FLAG_NODEV As String
    Public Property FLAG_NODEV() As String
        Get
            Return _FLAG_NODEV
        End Get
        Set(ByVal value As String)
            _FLAG_NODEV = value
            OnPropertyChanged("FLAG_NODEV")
        End Set
    End Property
    ''' <summary>
    ''' CUSTOMERNO padded the same way as clsOferta.CLIENTESAP; keep them in step.
    ''' </summary>
    Public ReadOnly Property CLIENTESAP() As String
        Get
            ' "123" gives Val 123 and becomes "0000000123". A CUSTOMERNO that already has ten
            ' digits, such as "0000000123", comes back as the same ten characters, so padding
            ' twice changes nothing.
            If Val(_CUSTOMERNO) > 0 Then
                Return Right(StrDup(10, "0") & _CUSTOMERNO, 10)
            Else
                ' Zero, negative or non-numeric values such as "0" or "X1" skip the padding and
                ' come back exactly as stored.
                Return _CUSTOMERNO
            End If
        End Get
    End Property

End Class
End Namespace
