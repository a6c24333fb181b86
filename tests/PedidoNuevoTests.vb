Imports NUnit.Framework
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

''' <summary>
''' The order the order tab starts from (part 001's clsPedido): what the screen's code expects of
''' a new order, and the colouring it shares between the eyes.
''' </summary>
<TestFixture>
Public Class PedidoNuevoTests

    <Test>
    Public Sub Pedido_nuevo_es_editable_y_sus_textos_se_recortan()
        Dim oPedido As New clsPedido
        Assert.IsTrue(oPedido.EDITABLE)
        ' What the send (RECETA), the diameters (DIAMETRO) and the lens filters read.
        Assert.AreEqual("", oPedido.RECETA.Trim)
        Assert.AreEqual("", oPedido.ojoInIzquierdo.DIAMETRO.ToString.Trim)
        Assert.AreEqual("", oPedido.FOTOCROMICO & oPedido.COLORACION)
    End Sub

    <Test>
    Public Sub Coloracion_del_pedido_se_escribe_en_los_dos_ojos_y_se_lee_del_derecho()
        Dim oPedido As New clsPedido
        Dim aOjos As New List(Of String)
        AddHandler oPedido.datosOjoInCambiados, Sub(oOjo, e) If e.PropertyName = "COLORACION" Then aOjos.Add(oOjo.ZOJO)
        oPedido.COLORACION = "CO1"
        Assert.AreEqual({"D", "I"}, aOjos)
        Assert.AreEqual("CO1", oPedido.ojoInIzquierdo.COLORACION)
        oPedido.ojoInDerecho.COLORACION = "CO2"
        Assert.AreEqual("CO2", oPedido.COLORACION)
    End Sub

End Class
