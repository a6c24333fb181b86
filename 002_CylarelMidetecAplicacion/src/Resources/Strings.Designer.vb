'------------------------------------------------------------------------------
' Strongly typed access to Resources\Strings.resx, in the form the resource designer
' writes. The help pictures are kept in the resx as PNG bytes and handed out as bitmaps.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Imports System

Namespace Resources

    '''<summary>
    '''  Looks up the application's localized strings and pictures.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Public Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Cylarel.Midetec.Aplicacion.Resources.Strings", GetType(Strings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property abertura() As String
            Get
                Return ResourceManager.GetString("abertura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property abono() As String
            Get
                Return ResourceManager.GetString("abono", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aceptar() As String
            Get
                Return ResourceManager.GetString("aceptar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property actualizando_nueva_oferta() As String
            Get
                Return ResourceManager.GetString("actualizando_nueva_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property adicion() As String
            Get
                Return ResourceManager.GetString("adicion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property advertencia() As String
            Get
                Return ResourceManager.GetString("advertencia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property agente_trazador_desconectado() As String
            Get
                Return ResourceManager.GetString("agente_trazador_desconectado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property alroza() As String
            Get
                Return ResourceManager.GetString("alroza", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property altura_boxing() As String
            Get
                Return ResourceManager.GetString("altura_boxing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property altura_montaje() As String
            Get
                Return ResourceManager.GetString("altura_montaje", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property altura_pasillo_mayor_altura_aro() As String
            Get
                Return ResourceManager.GetString("altura_pasillo_mayor_altura_aro", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AnalizandoImagen() As String
            Get
                Return ResourceManager.GetString("AnalizandoImagen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property anulado_optico() As String
            Get
                Return ResourceManager.GetString("anulado_optico", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Atencion() As String
            Get
                Return ResourceManager.GetString("Atencion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property audiologia() As String
            Get
                Return ResourceManager.GetString("audiologia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_1_crear_contrasenya_nueva() As String
            Get
                Return ResourceManager.GetString("aviso_1_crear_contrasenya_nueva", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_2_crear_contrasenya_nueva() As String
            Get
                Return ResourceManager.GetString("aviso_2_crear_contrasenya_nueva", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_actualizacion() As String
            Get
                Return ResourceManager.GetString("aviso_actualizacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_alternativa_producto() As String
            Get
                Return ResourceManager.GetString("aviso_alternativa_producto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_apagado() As String
            Get
                Return ResourceManager.GetString("aviso_apagado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_cambio_contraseña_alroza() As String
            Get
                Return ResourceManager.GetString("aviso_cambio_contraseña_alroza", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_cambio_password() As String
            Get
                Return ResourceManager.GetString("aviso_cambio_password", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_cambios_sin_guardar() As String
            Get
                Return ResourceManager.GetString("aviso_cambios_sin_guardar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_cancelar_pedido() As String
            Get
                Return ResourceManager.GetString("aviso_cancelar_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_caracter_no_valido() As String
            Get
                Return ResourceManager.GetString("aviso_caracter_no_valido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_color_nd_diferentes() As String
            Get
                Return ResourceManager.GetString("aviso_color_nd_diferentes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_color_reposicion() As String
            Get
                Return ResourceManager.GetString("aviso_color_reposicion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_comprobaciones() As String
            Get
                Return ResourceManager.GetString("aviso_comprobaciones", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_debe_especificar_la_forma_basica() As String
            Get
                Return ResourceManager.GetString("aviso_debe_especificar_la_forma_basica", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_debe_rellenar_todos_los_campos() As String
            Get
                Return ResourceManager.GetString("aviso_debe_rellenar_todos_los_campos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_desactivar_isotipo() As String
            Get
                Return ResourceManager.GetString("aviso_desactivar_isotipo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_desactivar_solo_stock() As String
            Get
                Return ResourceManager.GetString("aviso_desactivar_solo_stock", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_devolucion_anulada() As String
            Get
                Return ResourceManager.GetString("aviso_devolucion_anulada", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_diferentes_alturas() As String
            Get
                Return ResourceManager.GetString("aviso_diferentes_alturas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_documento_devoluciones_1() As String
            Get
                Return ResourceManager.GetString("aviso_documento_devoluciones_1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_documento_devoluciones_2() As String
            Get
                Return ResourceManager.GetString("aviso_documento_devoluciones_2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_eliminacion_boton_igual_suplementos() As String
            Get
                Return ResourceManager.GetString("aviso_eliminacion_boton_igual_suplementos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_eliminar_buscador_web() As String
            Get
                Return ResourceManager.GetString("aviso_eliminar_buscador_web", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_encargo_anulado() As String
            Get
                Return ResourceManager.GetString("aviso_encargo_anulado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_encargo_no_anulable() As String
            Get
                Return ResourceManager.GetString("aviso_encargo_no_anulable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_error_buscando_datos() As String
            Get
                Return ResourceManager.GetString("aviso_error_buscando_datos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_error_crear_password() As String
            Get
                Return ResourceManager.GetString("aviso_error_crear_password", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_escoger_alto_indice() As String
            Get
                Return ResourceManager.GetString("aviso_escoger_alto_indice", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_espera() As String
            Get
                Return ResourceManager.GetString("aviso_espera", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_estas_seguro_eliminar_bisel() As String
            Get
                Return ResourceManager.GetString("aviso_estas_seguro_eliminar_bisel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_fallo_co_proxy() As String
            Get
                Return ResourceManager.GetString("aviso_fallo_co_proxy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_falta_diametro() As String
            Get
                Return ResourceManager.GetString("aviso_falta_diametro", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_falta_montura() As String
            Get
                Return ResourceManager.GetString("aviso_falta_montura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_falta_referencia() As String
            Get
                Return ResourceManager.GetString("aviso_falta_referencia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_falta_tipo_montura() As String
            Get
                Return ResourceManager.GetString("aviso_falta_tipo_montura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_faltan_datos() As String
            Get
                Return ResourceManager.GetString("aviso_faltan_datos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_faltan_datos_en_prisma() As String
            Get
                Return ResourceManager.GetString("aviso_faltan_datos_en_prisma", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_faltan_datos_montura() As String
            Get
                Return ResourceManager.GetString("aviso_faltan_datos_montura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_faltan_datos_para_montaje() As String
            Get
                Return ResourceManager.GetString("aviso_faltan_datos_para_montaje", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_ha_generado_premio() As String
            Get
                Return ResourceManager.GetString("aviso_ha_generado_premio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_instalacion_fuente_barcode() As String
            Get
                Return ResourceManager.GetString("aviso_instalacion_fuente_barcode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_instalando_version() As String
            Get
                Return ResourceManager.GetString("aviso_instalando_version", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_jalmenia_altura_boxing() As String
            Get
                Return ResourceManager.GetString("aviso_jalmenia_altura_boxing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_lectura_cargada() As String
            Get
                Return ResourceManager.GetString("aviso_lectura_cargada", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_lectura_importada() As String
            Get
                Return ResourceManager.GetString("aviso_lectura_importada", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_lecturas_no_cargadas() As String
            Get
                Return ResourceManager.GetString("aviso_lecturas_no_cargadas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_mas_30_dias() As String
            Get
                Return ResourceManager.GetString("aviso_mas_30_dias", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_montaje() As String
            Get
                Return ResourceManager.GetString("aviso_montaje", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_nueva_clave_no_es_alroza() As String
            Get
                Return ResourceManager.GetString("aviso_nueva_clave_no_es_alroza", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_nuevos_botones_promociones() As String
            Get
                Return ResourceManager.GetString("aviso_nuevos_botones_promociones", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_poner_pedido_en_montura() As String
            Get
                Return ResourceManager.GetString("aviso_poner_pedido_en_montura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_recogidas_gratis_agotadas() As String
            Get
                Return ResourceManager.GetString("aviso_recogidas_gratis_agotadas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_recogidas_montaje_o_devolucion_2() As String
            Get
                Return ResourceManager.GetString("aviso_recogidas_montaje_o_devolucion_2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_reiniciar_oferta() As String
            Get
                Return ResourceManager.GetString("aviso_reiniciar_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_salir_galleren() As String
            Get
                Return ResourceManager.GetString("aviso_salir_galleren", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_si_quiere_recogida_llamar_ATC() As String
            Get
                Return ResourceManager.GetString("aviso_si_quiere_recogida_llamar_ATC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property aviso_texto_no_copiar_pedido() As String
            Get
                Return ResourceManager.GetString("aviso_texto_no_copiar_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property avisos() As String
            Get
                Return ResourceManager.GetString("avisos", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a picture resource (PNG bytes) as a System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property AyudaAlturaPasillo_EN() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AyudaAlturaPasillo_EN", resourceCulture)
                Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(obj, Byte())))
            End Get
        End Property

        '''<summary>
        '''  Looks up a picture resource (PNG bytes) as a System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property AyudaAlturaPasillo_ES() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AyudaAlturaPasillo_ES", resourceCulture)
                Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(obj, Byte())))
            End Get
        End Property

        '''<summary>
        '''  Looks up a picture resource (PNG bytes) as a System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property AyudaAlturaPasillo_FR() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AyudaAlturaPasillo_FR", resourceCulture)
                Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(obj, Byte())))
            End Get
        End Property

        '''<summary>
        '''  Looks up a picture resource (PNG bytes) as a System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property AyudaAlturaPasillo_PT() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AyudaAlturaPasillo_PT", resourceCulture)
                Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(obj, Byte())))
            End Get
        End Property

        Public Shared ReadOnly Property añadir_mas_devoluciones() As String
            Get
                Return ResourceManager.GetString("añadir_mas_devoluciones", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property baja_vision() As String
            Get
                Return ResourceManager.GetString("baja_vision", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property base() As String
            Get
                Return ResourceManager.GetString("base", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property base_de_datos_de_marcas() As String
            Get
                Return ResourceManager.GetString("base_de_datos_de_marcas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property base_especial() As String
            Get
                Return ResourceManager.GetString("base_especial", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property base_interior() As String
            Get
                Return ResourceManager.GetString("base_interior", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property basicas() As String
            Get
                Return ResourceManager.GetString("basicas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property biselado_remoto() As String
            Get
                Return ResourceManager.GetString("biselado_remoto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property biselador_remoto() As String
            Get
                Return ResourceManager.GetString("biselador_remoto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property bono() As String
            Get
                Return ResourceManager.GetString("bono", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property borde_especial_abr() As String
            Get
                Return ResourceManager.GetString("borde_especial_abr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property caducidad() As String
            Get
                Return ResourceManager.GetString("caducidad", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property calibracion_correctamente() As String
            Get
                Return ResourceManager.GetString("calibracion_correctamente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property calibre() As String
            Get
                Return ResourceManager.GetString("calibre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cancelar() As String
            Get
                Return ResourceManager.GetString("cancelar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cantidad_consumida() As String
            Get
                Return ResourceManager.GetString("cantidad_consumida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CANTO_LATERAL() As String
            Get
                Return ResourceManager.GetString("CANTO_LATERAL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cargo() As String
            Get
                Return ResourceManager.GetString("cargo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cilindro() As String
            Get
                Return ResourceManager.GetString("cilindro", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property cliente() As String
            Get
                Return ResourceManager.GetString("cliente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property codigo() As String
            Get
                Return ResourceManager.GetString("codigo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property codigo_de_retorno() As String
            Get
                Return ResourceManager.GetString("codigo_de_retorno", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property color() As String
            Get
                Return ResourceManager.GetString("color", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property coloracion() As String
            Get
                Return ResourceManager.GetString("coloracion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property comparar_lentes() As String
            Get
                Return ResourceManager.GetString("comparar_lentes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property comprobando_si_BBDD() As String
            Get
                Return ResourceManager.GetString("comprobando_si_BBDD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property comprobando_si_nueva_oferta() As String
            Get
                Return ResourceManager.GetString("comprobando_si_nueva_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property comprobar_disponibilidad() As String
            Get
                Return ResourceManager.GetString("comprobar_disponibilidad", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property condiciones_anulación_pedidos() As String
            Get
                Return ResourceManager.GetString("condiciones_anulación_pedidos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion() As String
            Get
                Return ResourceManager.GetString("configuracion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_guardada_correctamente() As String
            Get
                Return ResourceManager.GetString("configuracion_guardada_correctamente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_catalogoBrararen() As String
            Get
                Return ResourceManager.GetString("configuracion_link_catalogoBrararen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_catalogoBrararen_PT() As String
            Get
                Return ResourceManager.GetString("configuracion_link_catalogoBrararen_PT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_FAP() As String
            Get
                Return ResourceManager.GetString("configuracion_link_FAP", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_hojaPedidosFax() As String
            Get
                Return ResourceManager.GetString("configuracion_link_hojaPedidosFax", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_hojaRombos() As String
            Get
                Return ResourceManager.GetString("configuracion_link_hojaRombos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_lentesMaxima() As String
            Get
                Return ResourceManager.GetString("configuracion_link_lentesMaxima", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_manualAlroZa() As String
            Get
                Return ResourceManager.GetString("configuracion_link_manualAlroZa", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_manualFavoritas() As String
            Get
                Return ResourceManager.GetString("configuracion_link_manualFavoritas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_manualZaldaNixIntegrado() As String
            Get
                Return ResourceManager.GetString("configuracion_link_manualZaldaNixIntegrado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_link_productosCYLAREL() As String
            Get
                Return ResourceManager.GetString("configuracion_link_productosCYLAREL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_tooltip_espesores() As String
            Get
                Return ResourceManager.GetString("configuracion_tooltip_espesores", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_URL_catalogo() As String
            Get
                Return ResourceManager.GetString("configuracion_URL_catalogo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property configuracion_URL_catalogo_0803() As String
            Get
                Return ResourceManager.GetString("configuracion_URL_catalogo_0803", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property confirmar_borrar_forma() As String
            Get
                Return ResourceManager.GetString("confirmar_borrar_forma", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property confirmar_envio_receta() As String
            Get
                Return ResourceManager.GetString("confirmar_envio_receta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property confirmar_envio_recetas_2() As String
            Get
                Return ResourceManager.GetString("confirmar_envio_recetas_2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property consulta_bases_con_error() As String
            Get
                Return ResourceManager.GetString("consulta_bases_con_error", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property continuar_sin_promocion() As String
            Get
                Return ResourceManager.GetString("continuar_sin_promocion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property continuar_sin_verlo() As String
            Get
                Return ResourceManager.GetString("continuar_sin_verlo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property contratados_en_vigor() As String
            Get
                Return ResourceManager.GetString("contratados_en_vigor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property correo_solicitud_acceso() As String
            Get
                Return ResourceManager.GetString("correo_solicitud_acceso", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property datos_basicos() As String
            Get
                Return ResourceManager.GetString("datos_basicos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property datos_tecnicos() As String
            Get
                Return ResourceManager.GetString("datos_tecnicos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property datosoptica_aviso_logotipo() As String
            Get
                Return ResourceManager.GetString("datosoptica_aviso_logotipo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property datosoptica_guardados_correctamente() As String
            Get
                Return ResourceManager.GetString("datosoptica_guardados_correctamente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property debe_escoger_un_motivo_devolucion() As String
            Get
                Return ResourceManager.GetString("debe_escoger_un_motivo_devolucion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property debe_escoger_una_lente() As String
            Get
                Return ResourceManager.GetString("debe_escoger_una_lente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property debe_introducir_codigo_cliente() As String
            Get
                Return ResourceManager.GetString("debe_introducir_codigo_cliente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property debe_seleccionar_un_pedido() As String
            Get
                Return ResourceManager.GetString("debe_seleccionar_un_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property debes_dar_nombre_a_bisel() As String
            Get
                Return ResourceManager.GetString("debes_dar_nombre_a_bisel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property debes_escoger_donde_quieres_recogida() As String
            Get
                Return ResourceManager.GetString("debes_escoger_donde_quieres_recogida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property denominacion() As String
            Get
                Return ResourceManager.GetString("denominacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property descarga_oferta_fallo_1() As String
            Get
                Return ResourceManager.GetString("descarga_oferta_fallo_1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property descarga_oferta_fallo_2() As String
            Get
                Return ResourceManager.GetString("descarga_oferta_fallo_2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property descargando_oferta() As String
            Get
                Return ResourceManager.GetString("descargando_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property descentramiento() As String
            Get
                Return ResourceManager.GetString("descentramiento", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property descripcion() As String
            Get
                Return ResourceManager.GetString("descripcion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property desde_scanner() As String
            Get
                Return ResourceManager.GetString("desde_scanner", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property desea_añadir_pedido_a_cesta() As String
            Get
                Return ResourceManager.GetString("desea_añadir_pedido_a_cesta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property desea_pedir_recogida() As String
            Get
                Return ResourceManager.GetString("desea_pedir_recogida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property desea_recogida() As String
            Get
                Return ResourceManager.GetString("desea_recogida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property destinatario() As String
            Get
                Return ResourceManager.GetString("destinatario", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property devolucion() As String
            Get
                Return ResourceManager.GetString("devolucion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property devolucion_correcta() As String
            Get
                Return ResourceManager.GetString("devolucion_correcta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property devolucion_en_tramite() As String
            Get
                Return ResourceManager.GetString("devolucion_en_tramite", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property devoluciones() As String
            Get
                Return ResourceManager.GetString("devoluciones", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property diagnosticado() As String
            Get
                Return ResourceManager.GetString("diagnosticado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property diametro() As String
            Get
                Return ResourceManager.GetString("diametro", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property direccion_cylarel() As String
            Get
                Return ResourceManager.GetString("direccion_cylarel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property direccion_cylarel_devoluciones() As String
            Get
                Return ResourceManager.GetString("direccion_cylarel_devoluciones", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property direccion_Maroc() As String
            Get
                Return ResourceManager.GetString("direccion_Maroc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Discrepancia_muestra_leida() As String
            Get
                Return ResourceManager.GetString("Discrepancia_muestra_leida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property dnp() As String
            Get
                Return ResourceManager.GetString("dnp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property dnp_de_cerca() As String
            Get
                Return ResourceManager.GetString("dnp_de_cerca", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property eje() As String
            Get
                Return ResourceManager.GetString("eje", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property entendido() As String
            Get
                Return ResourceManager.GetString("entendido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property enviada() As String
            Get
                Return ResourceManager.GetString("enviada", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property enviado_a_optico() As String
            Get
                Return ResourceManager.GetString("enviado_a_optico", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property enviar() As String
            Get
                Return ResourceManager.GetString("enviar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property enviar_a() As String
            Get
                Return ResourceManager.GetString("enviar_a", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property enviar_sugerencias() As String
            Get
                Return ResourceManager.GetString("enviar_sugerencias", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property envio_recetas_ningun_destinatario() As String
            Get
                Return ResourceManager.GetString("envio_recetas_ningun_destinatario", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property equivalencia_puntos_bonos() As String
            Get
                Return ResourceManager.GetString("equivalencia_puntos_bonos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_abriendo_aplicacion() As String
            Get
                Return ResourceManager.GetString("error_abriendo_aplicacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_abriendo_base_de_datos() As String
            Get
                Return ResourceManager.GetString("error_abriendo_base_de_datos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_actualizacion_pedido() As String
            Get
                Return ResourceManager.GetString("error_actualizacion_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_actualizando_fecha_oferta() As String
            Get
                Return ResourceManager.GetString("error_actualizando_fecha_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_actualizando_oferta() As String
            Get
                Return ResourceManager.GetString("error_actualizando_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_actualizando_pedido() As String
            Get
                Return ResourceManager.GetString("error_actualizando_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_agente_trazador() As String
            Get
                Return ResourceManager.GetString("error_agente_trazador", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_al_leer_fichero() As String
            Get
                Return ResourceManager.GetString("error_al_leer_fichero", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_al_salvar_los_datos() As String
            Get
                Return ResourceManager.GetString("error_al_salvar_los_datos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_autenticar_usuario() As String
            Get
                Return ResourceManager.GetString("error_autenticar_usuario", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_base_de_datos() As String
            Get
                Return ResourceManager.GetString("error_base_de_datos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_base_de_datos_no_abierta() As String
            Get
                Return ResourceManager.GetString("error_base_de_datos_no_abierta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_borrando_recetas() As String
            Get
                Return ResourceManager.GetString("error_borrando_recetas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_busqueda_expedientes() As String
            Get
                Return ResourceManager.GetString("error_busqueda_expedientes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_busqueda_inicial_pedidos() As String
            Get
                Return ResourceManager.GetString("error_busqueda_inicial_pedidos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_busqueda_pedidos() As String
            Get
                Return ResourceManager.GetString("error_busqueda_pedidos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_busqueda_recetas() As String
            Get
                Return ResourceManager.GetString("error_busqueda_recetas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_calibracion() As String
            Get
                Return ResourceManager.GetString("error_calibracion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_cambiando_password() As String
            Get
                Return ResourceManager.GetString("error_cambiando_password", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_caracteres_diferentes_clave_acceso() As String
            Get
                Return ResourceManager.GetString("error_caracteres_diferentes_clave_acceso", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_caracteres_no_permitidos_clave_acceso() As String
            Get
                Return ResourceManager.GetString("error_caracteres_no_permitidos_clave_acceso", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_cargando_destinatarios() As String
            Get
                Return ResourceManager.GetString("error_cargando_destinatarios", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_clave_acceso_no_permitida() As String
            Get
                Return ResourceManager.GetString("error_clave_acceso_no_permitida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_clave_incorrecta() As String
            Get
                Return ResourceManager.GetString("error_clave_incorrecta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_clave_no_puede_ser_misma() As String
            Get
                Return ResourceManager.GetString("error_clave_no_puede_ser_misma", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_claves_no_coinciden() As String
            Get
                Return ResourceManager.GetString("error_claves_no_coinciden", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_comprobar_disponibilidad_segunda_gafa() As String
            Get
                Return ResourceManager.GetString("error_comprobar_disponibilidad_segunda_gafa", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_conexion_agente_trazador() As String
            Get
                Return ResourceManager.GetString("error_conexion_agente_trazador", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_conexion_agente_trazador_elegido() As String
            Get
                Return ResourceManager.GetString("error_conexion_agente_trazador_elegido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_conexion_agente_trazador_insertado() As String
            Get
                Return ResourceManager.GetString("error_conexion_agente_trazador_insertado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_conexion_servicio() As String
            Get
                Return ResourceManager.GetString("error_conexion_servicio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_debe_seleccionar_lectura() As String
            Get
                Return ResourceManager.GetString("error_debe_seleccionar_lectura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_desconocido() As String
            Get
                Return ResourceManager.GetString("error_desconocido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_email_direccion_invalida() As String
            Get
                Return ResourceManager.GetString("error_email_direccion_invalida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_email_falta_asunto() As String
            Get
                Return ResourceManager.GetString("error_email_falta_asunto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_email_falta_cuerpo() As String
            Get
                Return ResourceManager.GetString("error_email_falta_cuerpo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_email_falta_direccion() As String
            Get
                Return ResourceManager.GetString("error_email_falta_direccion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_en_devolucion() As String
            Get
                Return ResourceManager.GetString("error_en_devolucion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_enviando_correo() As String
            Get
                Return ResourceManager.GetString("error_enviando_correo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_enviando_lista_recetas() As String
            Get
                Return ResourceManager.GetString("error_enviando_lista_recetas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_enviando_mail() As String
            Get
                Return ResourceManager.GetString("error_enviando_mail", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_envio_pedido_paso2_1() As String
            Get
                Return ResourceManager.GetString("error_envio_pedido_paso2_1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_envio_pedido_paso2_2() As String
            Get
                Return ResourceManager.GetString("error_envio_pedido_paso2_2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_envio_pedido_paso2_3() As String
            Get
                Return ResourceManager.GetString("error_envio_pedido_paso2_3", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_excepcion_producida() As String
            Get
                Return ResourceManager.GetString("error_excepcion_producida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_exceso_numero_intentos_permitidos() As String
            Get
                Return ResourceManager.GetString("error_exceso_numero_intentos_permitidos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_grabacion_pedido() As String
            Get
                Return ResourceManager.GetString("error_grabacion_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_grabando_pedido() As String
            Get
                Return ResourceManager.GetString("error_grabando_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_guardando_datos_configuracion() As String
            Get
                Return ResourceManager.GetString("error_guardando_datos_configuracion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_guardando_datos_optica() As String
            Get
                Return ResourceManager.GetString("error_guardando_datos_optica", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_guardando_forma() As String
            Get
                Return ResourceManager.GetString("error_guardando_forma", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_guardando_oferta() As String
            Get
                Return ResourceManager.GetString("error_guardando_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_iniciando_aplicacion() As String
            Get
                Return ResourceManager.GetString("error_iniciando_aplicacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_introducir_nueva_clave() As String
            Get
                Return ResourceManager.GetString("error_introducir_nueva_clave", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_lecturas_agentes() As String
            Get
                Return ResourceManager.GetString("error_lecturas_agentes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_leyendo_fichero_base_de_datos() As String
            Get
                Return ResourceManager.GetString("error_leyendo_fichero_base_de_datos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_login() As String
            Get
                Return ResourceManager.GetString("error_login", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_modificando_noticia_emergente() As String
            Get
                Return ResourceManager.GetString("error_modificando_noticia_emergente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_no_se_ha_obtenido_el_area_venta() As String
            Get
                Return ResourceManager.GetString("error_no_se_ha_obtenido_el_area_venta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_no_se_ha_podido_recuperar_lista_pedidos() As String
            Get
                Return ResourceManager.GetString("error_no_se_ha_podido_recuperar_lista_pedidos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_no_se_ha_podido_recuperar_oferta() As String
            Get
                Return ResourceManager.GetString("error_no_se_ha_podido_recuperar_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_no_se_han_obtenido_datos_configuracion_cliente() As String
            Get
                Return ResourceManager.GetString("error_no_se_han_obtenido_datos_configuracion_cliente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_numero_caracteres_minimo_en_clave() As String
            Get
                Return ResourceManager.GetString("error_numero_caracteres_minimo_en_clave", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_proceso_login() As String
            Get
                Return ResourceManager.GetString("error_proceso_login", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_recuperando_monturas() As String
            Get
                Return ResourceManager.GetString("error_recuperando_monturas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_recuperando_pedido() As String
            Get
                Return ResourceManager.GetString("error_recuperando_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_recuperando_receta() As String
            Get
                Return ResourceManager.GetString("error_recuperando_receta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_recuperando_recetas() As String
            Get
                Return ResourceManager.GetString("error_recuperando_recetas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_reintentos_excedidos() As String
            Get
                Return ResourceManager.GetString("error_reintentos_excedidos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_servicio_cambio_de_password() As String
            Get
                Return ResourceManager.GetString("error_servicio_cambio_de_password", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_signo_interrogacion_no_permitido_clave_acceso() As String
            Get
                Return ResourceManager.GetString("error_signo_interrogacion_no_permitido_clave_acceso", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_solicitando_recogida() As String
            Get
                Return ResourceManager.GetString("error_solicitando_recogida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_tipo_de_base_de_datos_desconocida() As String
            Get
                Return ResourceManager.GetString("error_tipo_de_base_de_datos_desconocida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_usuario_bloqueado() As String
            Get
                Return ResourceManager.GetString("error_usuario_bloqueado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_usuario_no_existe() As String
            Get
                Return ResourceManager.GetString("error_usuario_no_existe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_usuario_o_clave_no_validos() As String
            Get
                Return ResourceManager.GetString("error_usuario_o_clave_no_validos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property error_usuario_ya_existe() As String
            Get
                Return ResourceManager.GetString("error_usuario_ya_existe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property es_anterior_a() As String
            Get
                Return ResourceManager.GetString("es_anterior_a", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property esfera() As String
            Get
                Return ResourceManager.GetString("esfera", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property espesor_centro() As String
            Get
                Return ResourceManager.GetString("espesor_centro", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property espesor_especial() As String
            Get
                Return ResourceManager.GetString("espesor_especial", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property espesor_max() As String
            Get
                Return ResourceManager.GetString("espesor_max", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property espesor_min() As String
            Get
                Return ResourceManager.GetString("espesor_min", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property esta_lente_no_descuenta_de_bono() As String
            Get
                Return ResourceManager.GetString("esta_lente_no_descuenta_de_bono", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property estado() As String
            Get
                Return ResourceManager.GetString("estado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property facturacion() As String
            Get
                Return ResourceManager.GetString("facturacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fecha() As String
            Get
                Return ResourceManager.GetString("fecha", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fecha_devolucion() As String
            Get
                Return ResourceManager.GetString("fecha_devolucion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fecha_hi_menor_low() As String
            Get
                Return ResourceManager.GetString("fecha_hi_menor_low", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fecha_hi_nula() As String
            Get
                Return ResourceManager.GetString("fecha_hi_nula", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fecha_low_nula() As String
            Get
                Return ResourceManager.GetString("fecha_low_nula", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fecha_o_importe() As String
            Get
                Return ResourceManager.GetString("fecha_o_importe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fecha_pedido() As String
            Get
                Return ResourceManager.GetString("fecha_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fechaFin() As String
            Get
                Return ResourceManager.GetString("fechaFin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fechaPrevision() As String
            Get
                Return ResourceManager.GetString("fechaPrevision", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FicherosFormas() As String
            Get
                Return ResourceManager.GetString("FicherosFormas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property finalizar_pedido() As String
            Get
                Return ResourceManager.GetString("finalizar_pedido", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a picture resource (PNG bytes) as a System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property flecha_verde_2() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flecha_verde_2", resourceCulture)
                Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(obj, Byte())))
            End Get
        End Property

        Public Shared ReadOnly Property forma() As String
            Get
                Return ResourceManager.GetString("forma", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property fotocromatico() As String
            Get
                Return ResourceManager.GetString("fotocromatico", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property galleren() As String
            Get
                Return ResourceManager.GetString("galleren", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property grabado() As String
            Get
                Return ResourceManager.GetString("grabado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property grabar_cambios() As String
            Get
                Return ResourceManager.GetString("grabar_cambios", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property graduacion_resultante() As String
            Get
                Return ResourceManager.GetString("graduacion_resultante", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ha_escogido_esta_comprobación() As String
            Get
                Return ResourceManager.GetString("ha_escogido_esta_comprobación", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ha_escogido_esta_devolucion() As String
            Get
                Return ResourceManager.GetString("ha_escogido_esta_devolucion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property hay_generadores_para_el_pedido1() As String
            Get
                Return ResourceManager.GetString("hay_generadores_para_el_pedido1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property hay_generadores_para_el_pedido1_plural() As String
            Get
                Return ResourceManager.GetString("hay_generadores_para_el_pedido1_plural", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property hora() As String
            Get
                Return ResourceManager.GetString("hora", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property importante() As String
            Get
                Return ResourceManager.GetString("importante", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property importe() As String
            Get
                Return ResourceManager.GetString("importe", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property importe_bruto() As String
            Get
                Return ResourceManager.GetString("importe_bruto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property importe_neto() As String
            Get
                Return ResourceManager.GetString("importe_neto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property imprimir() As String
            Get
                Return ResourceManager.GetString("imprimir", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property indicar_mes() As String
            Get
                Return ResourceManager.GetString("indicar_mes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property indicar_periodo() As String
            Get
                Return ResourceManager.GetString("indicar_periodo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property indicar_producto_o_tratamiento() As String
            Get
                Return ResourceManager.GetString("indicar_producto_o_tratamiento", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property info_envio_pedido_revisar() As String
            Get
                Return ResourceManager.GetString("info_envio_pedido_revisar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property info_pedido_procesado() As String
            Get
                Return ResourceManager.GetString("info_pedido_procesado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property infolog_actualizacion_oferta() As String
            Get
                Return ResourceManager.GetString("infolog_actualizacion_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property infolog_cabecera_oferta_ok() As String
            Get
                Return ResourceManager.GetString("infolog_cabecera_oferta_ok", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property infolog_oferta_descargada_ok() As String
            Get
                Return ResourceManager.GetString("infolog_oferta_descargada_ok", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property informacion() As String
            Get
                Return ResourceManager.GetString("informacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property IntentarOtraVez() As String
            Get
                Return ResourceManager.GetString("IntentarOtraVez", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ir_a_tramitar() As String
            Get
                Return ResourceManager.GetString("ir_a_tramitar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property iva() As String
            Get
                Return ResourceManager.GetString("iva", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LabelColor() As String
            Get
                Return ResourceManager.GetString("LabelColor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LabelEAN11() As String
            Get
                Return ResourceManager.GetString("LabelEAN11", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LabelMarca() As String
            Get
                Return ResourceManager.GetString("LabelMarca", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property LabelModelo() As String
            Get
                Return ResourceManager.GetString("LabelModelo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property laboratorio() As String
            Get
                Return ResourceManager.GetString("laboratorio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property lente() As String
            Get
                Return ResourceManager.GetString("lente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property marca() As String
            Get
                Return ResourceManager.GetString("marca", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mas_claro() As String
            Get
                Return ResourceManager.GetString("mas_claro", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mas_info() As String
            Get
                Return ResourceManager.GetString("mas_info", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mas_oscuro() As String
            Get
                Return ResourceManager.GetString("mas_oscuro", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje_ayuda_atc() As String
            Get
                Return ResourceManager.GetString("mensaje_ayuda_atc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje_ayuda_atc_PT() As String
            Get
                Return ResourceManager.GetString("mensaje_ayuda_atc_PT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje_pedido_duplicado() As String
            Get
                Return ResourceManager.GetString("mensaje_pedido_duplicado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mensaje_solicitud_clave() As String
            Get
                Return ResourceManager.GetString("mensaje_solicitud_clave", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mes_o_numero_factura() As String
            Get
                Return ResourceManager.GetString("mes_o_numero_factura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mis_biselados() As String
            Get
                Return ResourceManager.GetString("mis_biselados", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mm_10_mas_bajo() As String
            Get
                Return ResourceManager.GetString("mm_10_mas_bajo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property mm_5_mas_bajo() As String
            Get
                Return ResourceManager.GetString("mm_5_mas_bajo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property modelo() As String
            Get
                Return ResourceManager.GetString("modelo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property montaje() As String
            Get
                Return ResourceManager.GetString("montaje", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property montura_taladrada_no_admite_personalizacion() As String
            Get
                Return ResourceManager.GetString("montura_taladrada_no_admite_personalizacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property motivo_comprobacion() As String
            Get
                Return ResourceManager.GetString("motivo_comprobacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property motivo_devolucion() As String
            Get
                Return ResourceManager.GetString("motivo_devolucion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property motivo_rechazo() As String
            Get
                Return ResourceManager.GetString("motivo_rechazo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property n_pedido() As String
            Get
                Return ResourceManager.GetString("n_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ninguna() As String
            Get
                Return ResourceManager.GetString("ninguna", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property no() As String
            Get
                Return ResourceManager.GetString("no", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property no_factura() As String
            Get
                Return ResourceManager.GetString("no_factura", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property no_se_actualiza_la_oferta() As String
            Get
                Return ResourceManager.GetString("no_se_actualiza_la_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property no_volver_a_mostrar() As String
            Get
                Return ResourceManager.GetString("no_volver_a_mostrar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property nombre() As String
            Get
                Return ResourceManager.GetString("nombre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property nombre_no_puede_estar_vacio() As String
            Get
                Return ResourceManager.GetString("nombre_no_puede_estar_vacio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property nombre_nuevo_bisel() As String
            Get
                Return ResourceManager.GetString("nombre_nuevo_bisel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property NoPosibleObtenerForma() As String
            Get
                Return ResourceManager.GetString("NoPosibleObtenerForma", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property normal() As String
            Get
                Return ResourceManager.GetString("normal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property notificacion() As String
            Get
                Return ResourceManager.GetString("notificacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property nueva_oferta_actualizada_correctamente() As String
            Get
                Return ResourceManager.GetString("nueva_oferta_actualizada_correctamente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property nueva_prev() As String
            Get
                Return ResourceManager.GetString("nueva_prev", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property nuevo() As String
            Get
                Return ResourceManager.GetString("nuevo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property numero_de_albaran() As String
            Get
                Return ResourceManager.GetString("numero_de_albaran", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property numero_pedido() As String
            Get
                Return ResourceManager.GetString("numero_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property obligatorio_seleccionar_destiantario() As String
            Get
                Return ResourceManager.GetString("obligatorio_seleccionar_destiantario", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property observaciones() As String
            Get
                Return ResourceManager.GetString("observaciones", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ocultar_detalles() As String
            Get
                Return ResourceManager.GetString("ocultar_detalles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OD() As String
            Get
                Return ResourceManager.GetString("OD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property oferta_actualizada() As String
            Get
                Return ResourceManager.GetString("oferta_actualizada", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property oferta_correcta() As String
            Get
                Return ResourceManager.GetString("oferta_correcta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property oferta_devolucion_creada() As String
            Get
                Return ResourceManager.GetString("oferta_devolucion_creada", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property OI() As String
            Get
                Return ResourceManager.GetString("OI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ojo() As String
            Get
                Return ResourceManager.GetString("ojo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ojo_derecho() As String
            Get
                Return ResourceManager.GetString("ojo_derecho", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ojo_izquierdo() As String
            Get
                Return ResourceManager.GetString("ojo_izquierdo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property optimizacion_freemax() As String
            Get
                Return ResourceManager.GetString("optimizacion_freemax", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property optometria() As String
            Get
                Return ResourceManager.GetString("optometria", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property paswword_actualizado() As String
            Get
                Return ResourceManager.GetString("paswword_actualizado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pedido() As String
            Get
                Return ResourceManager.GetString("pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pedido_con_errores() As String
            Get
                Return ResourceManager.GetString("pedido_con_errores", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pedido_fuera_oferta() As String
            Get
                Return ResourceManager.GetString("pedido_fuera_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pedidos_realizados() As String
            Get
                Return ResourceManager.GetString("pedidos_realizados", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pendiente_diagnostico() As String
            Get
                Return ResourceManager.GetString("pendiente_diagnostico", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pendiente_revision() As String
            Get
                Return ResourceManager.GetString("pendiente_revision", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property periodo_maximo_es_un_año() As String
            Get
                Return ResourceManager.GetString("periodo_maximo_es_un_año", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property posible_pedido_repetido_en_cesta() As String
            Get
                Return ResourceManager.GetString("posible_pedido_repetido_en_cesta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property precalibrado() As String
            Get
                Return ResourceManager.GetString("precalibrado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property precalibrado_digital() As String
            Get
                Return ResourceManager.GetString("precalibrado_digital", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property precalibrado_digital_abr() As String
            Get
                Return ResourceManager.GetString("precalibrado_digital_abr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pregunta_borrar_devolucion() As String
            Get
                Return ResourceManager.GetString("pregunta_borrar_devolucion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pregunta_borrar_pedido() As String
            Get
                Return ResourceManager.GetString("pregunta_borrar_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pregunta_desea_continuar() As String
            Get
                Return ResourceManager.GetString("pregunta_desea_continuar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pregunta_enviar_o_cancelar() As String
            Get
                Return ResourceManager.GetString("pregunta_enviar_o_cancelar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property prevision() As String
            Get
                Return ResourceManager.GetString("prevision", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property primera_pareja() As String
            Get
                Return ResourceManager.GetString("primera_pareja", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PrimerosCaracteresDiferentesClaveAcceso() As String
            Get
                Return ResourceManager.GetString("PrimerosCaracteresDiferentesClaveAcceso", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property prisma() As String
            Get
                Return ResourceManager.GetString("prisma", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property producto() As String
            Get
                Return ResourceManager.GetString("producto", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property producto_lente() As String
            Get
                Return ResourceManager.GetString("producto_lente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property puente() As String
            Get
                Return ResourceManager.GetString("puente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property pulse_boton_enviar_y_revision() As String
            Get
                Return ResourceManager.GetString("pulse_boton_enviar_y_revision", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property puntos() As String
            Get
                Return ResourceManager.GetString("puntos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property receta() As String
            Get
                Return ResourceManager.GetString("receta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property receta_guardada() As String
            Get
                Return ResourceManager.GetString("receta_guardada", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property receta_no_grabada() As String
            Get
                Return ResourceManager.GetString("receta_no_grabada", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property recetas_borrado() As String
            Get
                Return ResourceManager.GetString("recetas_borrado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property recetas_envio() As String
            Get
                Return ResourceManager.GetString("recetas_envio", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property recetas_guardadas() As String
            Get
                Return ResourceManager.GetString("recetas_guardadas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property rechazada() As String
            Get
                Return ResourceManager.GetString("rechazada", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property rechazado() As String
            Get
                Return ResourceManager.GetString("rechazado", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property recogida() As String
            Get
                Return ResourceManager.GetString("recogida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property recogida_para_garantia() As String
            Get
                Return ResourceManager.GetString("recogida_para_garantia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property recogida_para_montaje() As String
            Get
                Return ResourceManager.GetString("recogida_para_montaje", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property redireccion_pestaña_devoluciones() As String
            Get
                Return ResourceManager.GetString("redireccion_pestaña_devoluciones", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ref_cliente() As String
            Get
                Return ResourceManager.GetString("ref_cliente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property referencia() As String
            Get
                Return ResourceManager.GetString("referencia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property referencia_o_numero_de_albaran() As String
            Get
                Return ResourceManager.GetString("referencia_o_numero_de_albaran", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property registros() As String
            Get
                Return ResourceManager.GetString("registros", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property resultado_tramitacion_devoluciones_1() As String
            Get
                Return ResourceManager.GetString("resultado_tramitacion_devoluciones_1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property resultado_tramitacion_devoluciones_2() As String
            Get
                Return ResourceManager.GetString("resultado_tramitacion_devoluciones_2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property resultados() As String
            Get
                Return ResourceManager.GetString("resultados", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property resumen_pedidos_enviados() As String
            Get
                Return ResourceManager.GetString("resumen_pedidos_enviados", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property rx() As String
            Get
                Return ResourceManager.GetString("rx", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property salir() As String
            Get
                Return ResourceManager.GetString("salir", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property segunda_gafa() As String
            Get
                Return ResourceManager.GetString("segunda_gafa", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property seguro_que_quiere_desconectarse() As String
            Get
                Return ResourceManager.GetString("seguro_que_quiere_desconectarse", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property seguro_que_quiere_salir() As String
            Get
                Return ResourceManager.GetString("seguro_que_quiere_salir", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property selecciona() As String
            Get
                Return ResourceManager.GetString("selecciona", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property selecciona_abrv() As String
            Get
                Return ResourceManager.GetString("selecciona_abrv", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property si() As String
            Get
                Return ResourceManager.GetString("si", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property sin_coloracion() As String
            Get
                Return ResourceManager.GetString("sin_coloracion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property sin_fotocromatico() As String
            Get
                Return ResourceManager.GetString("sin_fotocromatico", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property solicitar_acceso() As String
            Get
                Return ResourceManager.GetString("solicitar_acceso", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property solicitar_recogida_negativa() As String
            Get
                Return ResourceManager.GetString("solicitar_recogida_negativa", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property solicitar_recogida_positiva() As String
            Get
                Return ResourceManager.GetString("solicitar_recogida_positiva", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property solicitud_acceso() As String
            Get
                Return ResourceManager.GetString("solicitud_acceso", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property stock() As String
            Get
                Return ResourceManager.GetString("stock", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property suplementos() As String
            Get
                Return ResourceManager.GetString("suplementos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property taller_de_montaje() As String
            Get
                Return ResourceManager.GetString("taller_de_montaje", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tbnBiselar() As String
            Get
                Return ResourceManager.GetString("tbnBiselar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property terapia_visual() As String
            Get
                Return ResourceManager.GetString("terapia_visual", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property texto_acepta_condiciones_recogida() As String
            Get
                Return ResourceManager.GetString("texto_acepta_condiciones_recogida", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property texto_importante_devoluciones() As String
            Get
                Return ResourceManager.GetString("texto_importante_devoluciones", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tiene_recogida_solicitada() As String
            Get
                Return ResourceManager.GetString("tiene_recogida_solicitada", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a picture resource (PNG bytes) as a System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property tip_help() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tip_help", resourceCulture)
                Return New Global.System.Drawing.Bitmap(New Global.System.IO.MemoryStream(CType(obj, Byte())))
            End Get
        End Property

        Public Shared ReadOnly Property tipo_lente() As String
            Get
                Return ResourceManager.GetString("tipo_lente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tipologia() As String
            Get
                Return ResourceManager.GetString("tipologia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tit_calibre() As String
            Get
                Return ResourceManager.GetString("tit_calibre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tit_cantidad() As String
            Get
                Return ResourceManager.GetString("tit_cantidad", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property todo() As String
            Get
                Return ResourceManager.GetString("todo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tooltip_opciones_color() As String
            Get
                Return ResourceManager.GetString("tooltip_opciones_color", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tratamiento_coloracion() As String
            Get
                Return ResourceManager.GetString("tratamiento_coloracion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property tratamientos() As String
            Get
                Return ResourceManager.GetString("tratamientos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property trazador() As String
            Get
                Return ResourceManager.GetString("trazador", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property trazador_busqueda_ordenadores_red() As String
            Get
                Return ResourceManager.GetString("trazador_busqueda_ordenadores_red", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property trazadores_conexion_agente_trazador_OK() As String
            Get
                Return ResourceManager.GetString("trazadores_conexion_agente_trazador_OK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property urgente() As String
            Get
                Return ResourceManager.GetString("urgente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_alroza_direct() As String
            Get
                Return ResourceManager.GetString("url_alroza_direct", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_ayuda_inset() As String
            Get
                Return ResourceManager.GetString("url_ayuda_inset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_condiciones_alroza_new() As String
            Get
                Return ResourceManager.GetString("url_condiciones_alroza_new", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_condiciones_anulacion_pedidos() As String
            Get
                Return ResourceManager.GetString("url_condiciones_anulacion_pedidos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_condiciones_lorsarex_new() As String
            Get
                Return ResourceManager.GetString("url_condiciones_lorsarex_new", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_contacto_bridavia() As String
            Get
                Return ResourceManager.GetString("url_contacto_bridavia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_cylarel_en_el_mundo() As String
            Get
                Return ResourceManager.GetString("url_cylarel_en_el_mundo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_fb_cylarel() As String
            Get
                Return ResourceManager.GetString("url_fb_cylarel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_in_cylarel() As String
            Get
                Return ResourceManager.GetString("url_in_cylarel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_indoacademy() As String
            Get
                Return ResourceManager.GetString("url_indoacademy", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_ln_cylarel() As String
            Get
                Return ResourceManager.GetString("url_ln_cylarel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_mas_informacion() As String
            Get
                Return ResourceManager.GetString("url_mas_informacion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_TeamViewerQS() As String
            Get
                Return ResourceManager.GetString("url_TeamViewerQS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property url_tutoriales() As String
            Get
                Return ResourceManager.GetString("url_tutoriales", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property valor_fuera_de_margenes() As String
            Get
                Return ResourceManager.GetString("valor_fuera_de_margenes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property venta_online() As String
            Get
                Return ResourceManager.GetString("venta_online", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_borrar_forma() As String
            Get
                Return ResourceManager.GetString("ventana_espera_borrar_forma", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_borrar_pedidos() As String
            Get
                Return ResourceManager.GetString("ventana_espera_borrar_pedidos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_borrar_recetas() As String
            Get
                Return ResourceManager.GetString("ventana_espera_borrar_recetas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_busqueda_albaranes() As String
            Get
                Return ResourceManager.GetString("ventana_espera_busqueda_albaranes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_busqueda_facturas() As String
            Get
                Return ResourceManager.GetString("ventana_espera_busqueda_facturas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_busqueda_pedidos() As String
            Get
                Return ResourceManager.GetString("ventana_espera_busqueda_pedidos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_busqueda_recetas() As String
            Get
                Return ResourceManager.GetString("ventana_espera_busqueda_recetas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_cambio_clave() As String
            Get
                Return ResourceManager.GetString("ventana_espera_cambio_clave", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_carga_pedido() As String
            Get
                Return ResourceManager.GetString("ventana_espera_carga_pedido", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_carga_pedidos_inicial() As String
            Get
                Return ResourceManager.GetString("ventana_espera_carga_pedidos_inicial", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_carga_receta() As String
            Get
                Return ResourceManager.GetString("ventana_espera_carga_receta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_cargando_clientes() As String
            Get
                Return ResourceManager.GetString("ventana_espera_cargando_clientes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_comparando_lentes() As String
            Get
                Return ResourceManager.GetString("ventana_espera_comparando_lentes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_configuracion() As String
            Get
                Return ResourceManager.GetString("ventana_espera_configuracion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_consulta_anulable() As String
            Get
                Return ResourceManager.GetString("ventana_espera_consulta_anulable", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_destinatarios() As String
            Get
                Return ResourceManager.GetString("ventana_espera_destinatarios", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_envio_recetas() As String
            Get
                Return ResourceManager.GetString("ventana_espera_envio_recetas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_esperar() As String
            Get
                Return ResourceManager.GetString("ventana_espera_esperar", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_guardar_configuracion() As String
            Get
                Return ResourceManager.GetString("ventana_espera_guardar_configuracion", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_guardar_datos() As String
            Get
                Return ResourceManager.GetString("ventana_espera_guardar_datos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_guardar_datos_optica() As String
            Get
                Return ResourceManager.GetString("ventana_espera_guardar_datos_optica", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_guardar_receta() As String
            Get
                Return ResourceManager.GetString("ventana_espera_guardar_receta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_lectura_trazador() As String
            Get
                Return ResourceManager.GetString("ventana_espera_lectura_trazador", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_lecturas_trazador() As String
            Get
                Return ResourceManager.GetString("ventana_espera_lecturas_trazador", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_lecturas_trazadores() As String
            Get
                Return ResourceManager.GetString("ventana_espera_lecturas_trazadores", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_login() As String
            Get
                Return ResourceManager.GetString("ventana_espera_login", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_misbiselados() As String
            Get
                Return ResourceManager.GetString("ventana_espera_misbiselados", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_monturas() As String
            Get
                Return ResourceManager.GetString("ventana_espera_monturas", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_obteniendo_bases() As String
            Get
                Return ResourceManager.GetString("ventana_espera_obteniendo_bases", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_oferta() As String
            Get
                Return ResourceManager.GetString("ventana_espera_oferta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_recuperar_credito() As String
            Get
                Return ResourceManager.GetString("ventana_espera_recuperar_credito", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_recuperar_datos() As String
            Get
                Return ResourceManager.GetString("ventana_espera_recuperar_datos", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_recuperar_familias() As String
            Get
                Return ResourceManager.GetString("ventana_espera_recuperar_familias", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_recuperar_semiterminados() As String
            Get
                Return ResourceManager.GetString("ventana_espera_recuperar_semiterminados", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_seleccion_lente() As String
            Get
                Return ResourceManager.GetString("ventana_espera_seleccion_lente", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ventana_espera_verifica_conexion_trazador() As String
            Get
                Return ResourceManager.GetString("ventana_espera_verifica_conexion_trazador", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ver_detalles() As String
            Get
                Return ResourceManager.GetString("ver_detalles", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

Namespace My.Resources

    '''<summary>
    '''  The same strings under the My.Resources.Strings name that some views use.
    '''</summary>
    Friend Class Strings
        Inherits Global.Cylarel.Midetec.Aplicacion.Resources.Strings
    End Class
End Namespace
