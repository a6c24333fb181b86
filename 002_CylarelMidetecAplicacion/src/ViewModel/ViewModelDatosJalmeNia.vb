' View model for a dialog that lists readings, previews the image bytes of the chosen one, and
' hands that reading back to the rest of the application. The view binds to Formas and
' selectedForma; selecting an entry rebuilds FotoJalmeNia from the reading's bytes. AceptarCommand
' is enabled only while a reading is selected. Running it sends the reading through the mediator
' as a one-element list, then raises RequestClose. The instance registers with the mediator in its
' constructor, before any command can run.
Imports System.Windows.Input

Namespace ViewModel
    Public Class ViewModelDatosJalmeNia
        Inherits ViewModelBase

#Region "Event"
        ''' <summary>
        ''' Raised as the last step of Aceptar, after the mediator message, so listeners already
        ''' hold the selection when the view reacts by closing.
        ''' </summary>
        Public Event RequestClose As EventHandler
#End Region


#Region "Campos"
        Public view As Cylarel.Midetec.Aplicacion.View.Pedido.FormasEspesores.Formas.ObtenerDatosJalmeNia
        Private _formas As List(Of ValriRia.clsLecturaJalmeNia)
        Private _FotoJalmeNia As System.Windows.Media.Imaging.BitmapImage
        Private _selectedForma As ValriRia.clsLecturaJalmeNia
        Private _aceptarCommand As Commands.RelayCommand

#End Region

#Region "Constructor"
        Public Sub New()
            RegisterMediator()
        End Sub
#End Region

#Region "Mediator"
        Private Sub RegisterMediator()
            Mediator.Register(Me)
        End Sub
#End Region

#Region "propiedades"
        Public ReadOnly Property Escala As Decimal
            Get
                ' Read from configuration on every get, with no caching here.
                Return DAO.ConfiguracionDAO.getEscala
            End Get
        End Property

        Property Formas() As List(Of ValriRia.clsLecturaJalmeNia)
            Get
                Return _formas
            End Get
            Set(ByVal value As List(Of ValriRia.clsLecturaJalmeNia))
                ' Only replacing the whole list raises a notification; adding to or removing from
                ' the current list does not.
                _formas = value
                OnPropertyChanged("Formas")
            End Set
        End Property


        Property FotoJalmeNia As System.Windows.Media.Imaging.BitmapImage
            Get
                Return _FotoJalmeNia
            End Get
            Set(ByVal value As System.Windows.Media.Imaging.BitmapImage)
                _FotoJalmeNia = value
                OnPropertyChanged("FotoJalmeNia")
            End Set
        End Property


        Property selectedForma As ValriRia.clsLecturaJalmeNia
            Get
                Return _selectedForma
            End Get
            Set(ByVal value As ValriRia.clsLecturaJalmeNia)
                _selectedForma = value
                OnPropertyChanged("selectedForma")
                ' Clearing the selection, or choosing a reading without image bytes, empties the
                ' preview instead of decoding.
                If _selectedForma Is Nothing OrElse _selectedForma.Imagen Is Nothing Then
                    FotoJalmeNia = Nothing
                Else
                    Dim img As System.Windows.Media.Imaging.BitmapImage = New System.Windows.Media.Imaging.BitmapImage()
                    Dim strmImg As New System.IO.MemoryStream(_selectedForma.Imagen)
                    img.BeginInit()
                    img.StreamSource = strmImg
                    ' With OnLoad, the image is fully decoded during EndInit, so the bitmap does
                    ' not depend on the memory stream afterwards.
                    img.CacheOption = System.Windows.Media.Imaging.BitmapCacheOption.OnLoad
                    img.EndInit()
                    FotoJalmeNia = img
                End If

                OnPropertyChanged("FotoJalmeNia")

            End Set
        End Property

#End Region

#Region "Comando"

        Public ReadOnly Property AceptarCommand As ICommand
            Get
                If _aceptarCommand Is Nothing Then
                    ' Created once on first access. CanExecute re-evaluates CanAceptar on each
                    ' query, so the command follows the current selection.
                    _aceptarCommand = New Commands.RelayCommand(AddressOf Aceptar, Function(param) CanAceptar)
                End If
                Return _aceptarCommand
            End Get
        End Property

        Private ReadOnly Property CanAceptar As Boolean
            Get
                Return If(selectedForma IsNot Nothing, True, False)
            End Get
        End Property

        Private Sub Aceptar()
            Dim mensaje As String
            Dim i As Integer
            Dim trz As INFO_AGENTESTRAZADOR = DAO.TrazadorDAO.getTrazador(_selectedForma.IDTrazador)
            Dim lista As New List(Of ValriRia.clsLecturaJalmeNia)

            mensaje = Resources.Strings.ventana_espera_lectura_trazador
            mensaje = mensaje.Replace("{0}", _selectedForma.ID_JOB)


            If i Then
                MsgBox(Resources.Strings.error_guardando_forma & " " & _selectedForma.ID_JOB, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
                Exit Sub
            End If

            If selectedForma Is Nothing Then
                MsgBox(Resources.Strings.error_debe_seleccionar_lectura, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
                Exit Sub
            End If

            ' The message payload is a list, so the single selected reading is wrapped in one.
            lista.Add(selectedForma)

            ' Any configured TIPO_ALT other than "B" only shows a notice; the reading is still
            ' sent.
            If Me.Model.DatosConfig.DETALLES.TIPO_ALT <> "B" Then
                MsgBox(Resources.Strings.aviso_jalmenia_altura_boxing)
            End If


            ' Only colleagues registered under this exact key, expecting this list type, receive
            ' the selection.
            Mediator.NotifyColleagues(Of List(Of ValriRia.clsLecturaJalmeNia))("RecuperarLecturasJalmeNia", lista)


            RaiseEvent RequestClose(Me, EventArgs.Empty)
        End Sub

#End Region


    End Class
End Namespace
