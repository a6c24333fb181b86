Namespace View.Pedido.FormasEspesores.Formas
Public Class DatosAdicionalesImagen

    Private mPosicionRombo() As System.Windows.Point


    Public Property posicionRombo() As System.Windows.Point()
        Get
            Return mPosicionRombo
        End Get
        Set(ByVal value As System.Windows.Point())
            mPosicionRombo = value
        End Set
    End Property


    Public ReadOnly Property toXMLString
        Get
            Return "<DatosAdicionales>" & vbCrLf & _
                   Me.getPosicionRomboXMLString & _
                   vbCrLf & "</DatosAdicionales>" & vbCrLf
        End Get
    End Property

    Private ReadOnly Property getPosicionRomboXMLString() As String
        Get
            If mPosicionRombo Is Nothing Then
                Return ""
            End If
            Dim contador As Integer
            Dim xmlES As New System.Text.StringBuilder("<PosicionRombos>" & vbCrLf)
            For contador = 0 To posicionRombo.Length - 1
                xmlES.Append("" & vbTab & "<R X=""" & Format(mPosicionRombo(contador).X, "0.000") & "%"" ")
                xmlES.Append("Y=""" & Format(mPosicionRombo(contador).Y, "0.000") & "%"" />" & vbCrLf)
            Next
            xmlES.Append("</PosicionRombos>")
            Return xmlES.ToString
        End Get
    End Property

End Class
End Namespace
