' Handles the XAML send action for an order. It sends the order only when it has no VBELN yet,
' then highlights error-format rows for returned positions. After that it either puts the view
' into prize mode, using the locator's order and its first prize, or restores normal colours.
' Option Strict Off is needed because every DataContext member is reached late-bound.
Option Strict Off

Imports Cylarel.Midetec.Aplicacion.Presentador.Pedido.Pedido
Imports Cylarel.Midetec.Aplicacion.View.Pedido.Varios
Imports Cylarel.Midetec.Aplicacion.Presentador.Inicializador
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Presentador.Pedido
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports Cylarel.Midetec.Aplicacion.Modulos.convertidores
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras


Imports Cylarel.Midetec.Aplicacion.Componentes
Imports System.Data.SqlClient
Imports System.Windows.Controls.Primitives
Imports LensWidget

Imports System.Windows.Media

Imports Cylarel.Midetec.Aplicacion.View.Pedido
Imports Cylarel.Midetec.Aplicacion.View.Pedido.DatosBasicos
Imports Cylarel.Midetec.ClassLibraryAlroza

Imports Cylarel.Midetec.Aplicacion.View.Pedido.FormasEspesores
Imports Cylarel.Midetec.Aplicacion.Modulos.Control_Adaptacion_Automatico
Imports Cylarel.Midetec.Aplicacion.Modulos.Printing

Namespace View.Pedido

Partial Public Class PedidoView
    Inherits System.Windows.Controls.UserControl


    Private Sub ClicarEnviarDesdeXAML()
        ' When VBELN is already filled, the order is only logged and not sent again, but error
        ' marking and prize handling below still run.
        If Not String.IsNullOrEmpty(DataContext.pedido.cabout.vbeln) Then
            LogAlroza.EscribirEventLog("Tiene VBELN", "ClicarEnviarDesdeXAML")
        Else
            DataContext.EnviarPedidoDesdeBoton()
        End If
        ' Each nested Try discards its own failure, so a bad row or position does not stop the
        ' loops, and the method always reaches the prize logic.
        Try
            For Each pos As Object In DataContext.pedido.listtreturn
                Try
                    For Each row In Model.ModelLocator.GetInstance.oTablaFormatoErrores.Rows
                        ' The row's OMA column is compared late-bound with each returned
                        ' position's INET_FOCO; every matching row is switched to the error
                        ' format.
                        If row("OMA") = pos.INET_FOCO Then
                            Try
                                cambiaFormatoAError(row, True)
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
        ' This is the locator's order, which may differ from DataContext.pedido; its graduation
        ' values are the source copied below.
        Dim pedido As clsPedido = Model.ModelLocator.GetInstance.pedido
        ' Count > 0 guards the read of listPREMIOS_CONSEGUIDOS(0) further down.
        If pedido.AprovecharPremioConseguido AndAlso pedido.listPREMIOS_CONSEGUIDOS.Count > 0 Then
            Dim jer_od As String
            Dim jer_oi As String

            Dim fotocromico As String
            Dim coloracion As String
            Dim color As String
            Dim tono As String


            ' These first-order values are captured before the lists are recalculated and the
            ' locator's order is replaced, then written back onto DataContext.pedido at the end of
            ' the branch.
            jer_od = Model.ModelLocator.GetInstance.PrimerPedidoParaPremio_jerga_OD
            jer_oi = Model.ModelLocator.GetInstance.PrimerPedidoParaPremio_jerga_OI

            fotocromico = Model.ModelLocator.GetInstance.PrimerPedidoParaPremio_Fotocromico
            coloracion = Model.ModelLocator.GetInstance.PrimerPedidoParaPremio_Coloracion
            color = Model.ModelLocator.GetInstance.PrimerPedidoParaPremio_Color
            tono = Model.ModelLocator.GetInstance.PrimerPedidoParaPremio_Tono

            ' Filters flip from promotions-only to prizes-only.
            Model.ModelLocator.GetInstance.SOLO_PROMOCIONES_ACTIVAS = False
            DesactivaChkSoloPromos()
            ActivaBtnPremiosPromos()
            Model.ModelLocator.GetInstance.SOLO_PREMIOS = True
            ' A FLAG_GRAD of "X" on the first prize locks graduation editing and copies sphere,
            ' cylinder, axis and addition for both eyes from the locator's order.
            If pedido.listPREMIOS_CONSEGUIDOS(0).FLAG_GRAD = "X" Then
                DataContext.pedido.EDITAR_GRADUACION = False
                DataContext.pedido.ojoinderecho.ESFERA_CON_SIGNO = pedido.ojoInDerecho.ESFERA_CON_SIGNO
                DataContext.pedido.ojoinderecho.CILINDRO_CON_SIGNO = pedido.ojoInDerecho.CILINDRO_CON_SIGNO
                DataContext.pedido.ojoinderecho.EJE = pedido.ojoInDerecho.EJE
                DataContext.pedido.ojoinderecho.ADICION = pedido.ojoInDerecho.ADICION
                DataContext.pedido.ojoInIzquierdo.ESFERA_CON_SIGNO = pedido.ojoInIzquierdo.ESFERA_CON_SIGNO
                DataContext.pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO = pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO
                DataContext.pedido.ojoInIzquierdo.EJE = pedido.ojoInIzquierdo.EJE
                DataContext.pedido.ojoInIzquierdo.ADICION = pedido.ojoInIzquierdo.ADICION
            End If
            Model.ModelLocator.GetInstance.datosGeneradoresFiltrados.Clear()
            Model.ModelLocator.GetInstance.datosPremiosFiltrados.Clear()
            ' A generator is added once when its PROMO and GRUPO both match any achieved prize;
            ' Exit For stops duplicates, so two prizes with the same PROMO and GRUPO still add it
            ' only once.
            For Each generador As clsZES_PROM_PROD In Model.ModelLocator.GetInstance.datosPremios
                For Each premio As clsZES_PROM_PREMIOS In pedido.listPREMIOS_CONSEGUIDOS
                    If generador.PROMO = premio.PROMO And generador.GRUPO = premio.GRUPO Then
                        Model.ModelLocator.GetInstance.datosGeneradoresFiltrados.Add(generador)
                        Exit For
                    End If
                Next
            Next


            AdjudicaEstilGuiaPromos()
            CreaColorSegundaRecetaActivat()

            DataContext.TextoChkSoloPromos = Aplicacion.Resources.Strings.primera_pareja
            ' The lens lists are recalculated for the right ("D") and then the left ("I") eye.
            DataContext.ReCalculaListaLentes("D")
            DataContext.ReCalculaListaLentes("I")

            ' From here the locator holds DataContext's order, not the object in the local pedido.
            Model.ModelLocator.GetInstance.pedido = DataContext.pedido
            DataContext.pedido.fotocromico = fotocromico
            DataContext.pedido.coloracion = coloracion
            DataContext.pedido.color = color
            DataContext.pedido.tono = tono
            DataContext.pedido.ojoinderecho.jer_edi_inet = jer_od
            DataContext.pedido.ojoinizquierdo.jer_edi_inet = jer_oi

        Else
            ' With no usable prize, normal colours return and the prize button is disabled.
            CreaColorNormal()
            DesactivaBtnPremiosPromos()
        End If
        pedido = Nothing

    End Sub


End Class

End Namespace
