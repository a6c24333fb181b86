Imports System.ServiceModel.Security
Imports System.Windows
Imports AgenteTrazadorAlroza.clsAgenteTrazador
Imports AgenteTrazadorAlroza.clsAgenteTrazador.tiposAgente
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Infragistics.Windows.Controls
Imports Microsoft.Reporting.WinForms
Imports System.Windows.Threading
Imports System.Xml.Serialization
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsBase
Imports Cylarel.Midetec.Aplicacion.Resources

Namespace ViewModel

Partial Public Class ViewModelPedido
    Inherits ViewModelBase

#Region "Metodos"

	''' <summary>
	''' Returns False at the first blocking check, after showing its message. The diameter, edge
	''' thickness and PasoSegundaReceta changes below are kept on pedido even when a later check
	''' fails.
	''' </summary>
	Public Function ControlaCondicionesIniciales() As Boolean

		Dim ojoIn As clsZES_OJO_INPUT

		If Me.Model.Mode <> "ALROZAFFS" AndAlso (pedido.CABIN.SERVIR_GAFA = "X" And pedido.CABFRM.ORIGEN_DATOS = "B" And String.IsNullOrEmpty(pedido.MonturaAdicional.EAN11) = True) Then
			' This is a warning only: execution continues and the order can still be sent.
			MsgBox("No ha seleccionado ningun código para la montura pedida")
		End If

		'se chequea que los campos obligatorios se completan
		If StringExtensions.IsWhiteSpaceOrEmpty(pedido.ojoInDerecho.JER_EDI_INET) And StringExtensions.IsWhiteSpaceOrEmpty(pedido.ojoInDerecho.DIAMETRO) And
			StringExtensions.IsWhiteSpaceOrEmpty(pedido.ojoInIzquierdo.JER_EDI_INET) And StringExtensions.IsWhiteSpaceOrEmpty(pedido.ojoInIzquierdo.DIAMETRO) Then
			MsgBox("Debe introducir datos de producto y diámetro")
			Return False
		ElseIf (Me.Model.Mode = "ALROZAFFS" And String.IsNullOrEmpty(pedido.CABIN.REF_CLIENT) = True) Then
			MsgBox(Strings.aviso_falta_referencia)
			Return False
		End If

		'se chequea que no estan seleccionados el color nd y otro que no es indice
		If bMiraSiColorYDistintoIndice() Then
			MsgBox(Strings.aviso_color_nd_diferentes, MsgBoxStyle.Exclamation, Strings.Atencion)
			Return False
		End If

		'se comprueba que un ojo no esta vacio y el opuesto con datos
		ojoIn = pedido.ojoInDerecho

		' With VB's string "=", a DIAMETRO of Nothing also counts as empty here.
		If ojoIn.DIAMETRO = "" And (Not String.IsNullOrEmpty(ojoIn.ESFERA) Or Not String.IsNullOrEmpty(ojoIn.CILINDRO) Or Not String.IsNullOrEmpty(ojoIn.ADICION)) Then
			MsgBox(Strings.aviso_falta_diametro)
			Return False
		End If
		ojoIn = Nothing
		ojoIn = pedido.ojoInIzquierdo

		If ojoIn.DIAMETRO = "" And (Not String.IsNullOrEmpty(ojoIn.ESFERA) Or Not String.IsNullOrEmpty(ojoIn.CILINDRO) Or Not String.IsNullOrEmpty(ojoIn.ADICION)) Then
			MsgBox(Strings.aviso_falta_diametro)
			Return False
		End If
		ojoIn = Nothing

		If bMiraSiHayCirilicos(pedido.CABIN.REF_CLIENT) = True Then
			MsgBox(Strings.aviso_caracter_no_valido)
			Return False
		End If

		If pedido.PRECALIBRADO = "F" And String.IsNullOrEmpty(pedido.CABFRM.TIPO_MONTURA) = True Then
			MsgBox(Strings.aviso_falta_tipo_montura)
			Return False
		End If

		If pedido.PRECALIBRADO = "F" And String.IsNullOrEmpty(pedido.CABFRM.BISEL) = True Then
			MsgBox(Strings.aviso_falta_tipo_montura)
			Return False
		End If

		' The frame-data checks are skipped when ORIGEN_DATOS is "G".
		If pedido.CABIN.MONTAJE = "X" And pedido.CABFRM.ORIGEN_DATOS <> "G" And String.IsNullOrEmpty(pedido.CABFRM.TIPO_MONTURA) = True Then
			MsgBox(Strings.aviso_faltan_datos_montura)
			Return False
		End If

		If pedido.CABIN.MONTAJE = "X" And pedido.CABFRM.ORIGEN_DATOS <> "G" And String.IsNullOrEmpty(pedido.CABFRM.BISEL) = True Then
			MsgBox(Strings.aviso_faltan_datos_montura)
			Return False
		End If

		If pedido.CABIN.MONTAJE = "X" And pedido.CABFRM.ORIGEN_DATOS <> "G" And String.IsNullOrEmpty(pedido.CABFRM.ORIENTACION) = True Then
			MsgBox(Strings.aviso_faltan_datos_montura)
			Return False
		End If

		'comprobamos que estan informados los campos especiales obligatorios
		If Me.Model.PasoSegundaReceta <> "E" And Me.Model.PasoSegundaReceta <> "1" Then
			' Any value other than "E" or "1" is forced to "1" before rellenar_datos_Tipo_altura
			' runs, so that call only ever sees one of those two values.
			Me.Model.PasoSegundaReceta = "1"
		End If

		If rellenar_datos_Tipo_altura("Enviar el Pedido") = False Then
			Return False
		End If

		'comprobamos si faltan datos de montaje
		If MiraSiFaltanDatosMontaje() = False Then
			Return False
		End If

		'Completar el tipo de lente y diámetro (casí siempre) MUCHÍSIMO CUIDADO CON ESTO, SE PODRÍA CAMBIAR FÁCILMENTE EL TIPO DE LENTE POR CUALQUIER OTRO DIÁMETRO MÁS GRANDE
		If bMiraSiMaximaAPartirJergaSinOjo(pedido.ojoInDerecho.JER_EDI_INET) Then
			' This overwrites whatever diameter was entered, including a smaller one, whenever the
			' check on the product code is true.
			pedido.ojoInDerecho.DIAMETRO = "80"
		End If
		If bMiraSiMaximaAPartirJergaSinOjo(pedido.ojoInIzquierdo.JER_EDI_INET) Then
			pedido.ojoInIzquierdo.DIAMETRO = "80"
		End If

		Dim EspesorBordeDerecho As String = ""
		Dim EspesorBordeIzquierdo As String = ""
		If pedido.PRECALIBRADO = "F" Then 'si es precalibrado dejamos en blanco, en caso contrario poner -1
			EspesorBordeDerecho = pedido.ojoInDerecho.ESP_BORDE
			EspesorBordeIzquierdo = pedido.ojoInIzquierdo.ESP_BORDE
			If Me.Model.Mode <> "ALROZAFFS" Then
				' Outside ALROZAFFS mode, a precalibrated order always leaves with "-1" in both
				' eyes, whatever was typed.
				pedido.ojoInDerecho.ESP_BORDE = "-1"
				pedido.ojoInIzquierdo.ESP_BORDE = "-1"
			End If
		End If

		'si hay que buscar la base automática del primer trazador
		If bBaseAutomatica Then
			' A non-OK result shows a message and blocks the send. An exception also blocks it,
			' but without any message.
			Try
				Dim ret As eErrores = eErrores.enumERROR
				Dim strTipoTrazador As String = "D"
				ret = BuscaBaseAutomatica(strTipoTrazador)
				If ret = eErrores.enumOK Then

				Else
					MsgBox(Strings.consulta_bases_con_error)
					Return False
				End If
			Catch ex As Exception
				Return False
			Finally
			End Try
		End If

		'Radial: cuando se introducen datos de tórica en el render 1, este puede quedarse con el eje a 0 y sin grado, pero no debe traspasarse al render 2. Falta mirar por si pone -
		If pedido.ojoInDerecho.DIOP_PR1 <> "" AndAlso (pedido.ojoInDerecho.GRAD_PR1 = "" And pedido.ojoInDerecho.BASE_PR1 = "") Then
			MsgBox(Strings.aviso_faltan_datos_en_prisma)
			Return False
		End If
		If pedido.ojoInIzquierdo.DIOP_PR1 <> "" AndAlso (pedido.ojoInIzquierdo.GRAD_PR1 = "" And pedido.ojoInIzquierdo.BASE_PR1 = "") Then
			MsgBox(Strings.aviso_faltan_datos_en_prisma)
			Return False
		End If
		If pedido.ojoInDerecho.DIOP_PR2 <> "" AndAlso (pedido.ojoInDerecho.GRAD_PR2 = "" And pedido.ojoInDerecho.BASE_PR2 = "") Then
			MsgBox(Strings.aviso_faltan_datos_en_prisma)
			Return False
		End If
		If pedido.ojoInIzquierdo.DIOP_PR2 <> "" AndAlso (pedido.ojoInIzquierdo.GRAD_PR2 = "" And pedido.ojoInIzquierdo.BASE_PR2 = "") Then
			MsgBox(Strings.aviso_faltan_datos_en_prisma)
			Return False
		End If

		' Isotype on either eye blocks the send unless shapes are present.
		If (pedido.ojoInDerecho.ISOTIPO = "X" Or pedido.ojoInIzquierdo.ISOTIPO = "X") And bMiraSiTieneFormas() = False Then
			MsgBox(Strings.aviso_desactivar_isotipo)
			Return False
		End If

		'si el origen de datos es activar formas, se comlribe que haya especificado forma básica
		If pedido.CABFRM.ORIGEN_DATOS = "S" And pedido.CABFRM.FORMA_BASICA = "0" Then
			MsgBox(Strings.aviso_debe_especificar_la_forma_basica, MsgBoxStyle.OkOnly, "ALROZA")
			Return False
		End If

		Return True

	End Function

#End Region

End Class

End Namespace
