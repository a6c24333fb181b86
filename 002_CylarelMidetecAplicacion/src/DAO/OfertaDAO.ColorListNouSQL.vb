' Builds the list of colour keys (the CARACTERISTICA code with its DESC_CARACT description)
' offered by treatments of a given colouring code, as ValuePair items in ORDEN order.
' getColorListNou reads them through the Entity Framework context for the current client, and
' getColorListSQL reads them through the SQLite connection shared in BaseDaoManager. Both join
' OFT_CLAVES to OFT_LENTRA on the colour, drop duplicate rows, and keep only SERVICIO "P" or "PL"
' when soloStock is non-empty. Neither throws: failures are logged and whatever was collected,
' often an empty list, is returned.
Imports System.Xml.Serialization
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Data.SQLite
Imports System.Data.SqlClient
Imports System.Data.Objects.SqlClient
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports System.Data.Objects


Namespace DAO
    Partial Public Class OfertaDAO


        Public Shared Function getColorListNou(ByVal codigoColoracion As String, ByVal soloStock As String) As List(Of ValuePair)

            ' A new context is built on each call from the current client's connection string and
            ' is disposed when the Using ends, after the list has been returned.
            Using dataContext As New ZenveNiaEntities(BaseDaoManager.formatConectionString((ModelLocator.GetInstance.Cliente.CLIENTE)))
                Dim aux As New List(Of ValuePair)
                Try
                    ' Declared without a type, so it is Object and the loop below binds
                    ' l.CARACTERISTICA and l.DESC_CARACT late, which needs Option Strict Off.
                    Dim colorList
                    If String.IsNullOrEmpty(soloStock) Then
                        ' Distinct compares ORDEN, code and description together, so one code
                        ' stored with two descriptions gives two entries.
                        colorList = (From clave In dataContext.OFT_CLAVES Join tratamiento In dataContext.OFT_LENTRA On clave.CARACTERISTICA Equals tratamiento.COLOR
                                    Where tratamiento.COLORACION = codigoColoracion
                                    Select clave.ORDEN, clave.CARACTERISTICA, clave.DESC_CARACT).Distinct().OrderBy(Function(l) l.ORDEN).ToList()
                    Else
                        ' This query is left deferred and runs only when the loop enumerates it,
                        ' which is still inside the Try and the open context.
                        colorList = (From clave In dataContext.OFT_CLAVES Join tratamiento In dataContext.OFT_LENTRA On clave.CARACTERISTICA Equals tratamiento.COLOR
                                    Where tratamiento.COLORACION = codigoColoracion And (tratamiento.SERVICIO = "P" Or _
                                         tratamiento.SERVICIO = "PL") Select clave.ORDEN, clave.CARACTERISTICA, clave.DESC_CARACT).Distinct().OrderBy(Function(l) l.ORDEN)
                    End If

                    For Each l In colorList
                        aux.Add(New ValuePair(l.CARACTERISTICA, l.DESC_CARACT))
                    Next
                Catch ex As Exception
                    ' A query or mapping failure is only logged, and aux keeps any items added
                    ' before it.
                    LogAlroza.EscribirEventLog(ex.ToString, "GetColorList")
                End Try
                Return aux
            End Using

        End Function

        Public Shared Function getColorListSQL(ByVal codigoColoracion As String, ByVal soloStock As String) As List(Of ValuePair)

            Dim aux As New List(Of ValuePair)
            Dim dataReader As SQLiteDataReader
            Try
                LogAlroza.EscribirEventLog("Comença a llegir Color", "getColorList")
                LogAlroza.EscribirEventLog("Comença a connectar sqlite", "getColorList")
                Dim oConexio = BaseDaoManager.oConexioSQLite
                LogAlroza.EscribirEventLog("Acaba de connectar SQLite", "getColorList")
                ' The connection is shared and is opened only when closed; this method never
                ' closes it, so later calls reuse it.
                If oConexio.State = ConnectionState.Closed Then
                    oConexio.Open()
                End If

                LogAlroza.EscribirEventLog("Comença la select de Color", "getColorList")
                Using cmd As New SQLiteCommand
                    ' Any non-empty soloStock limits the colours to treatments whose SERVICIO is "P"
                    ' or "PL"; an empty one takes every service.
                    If String.IsNullOrEmpty(soloStock) Then
                        ' DISTINCT compares every OFT_CLAVES column, so rows that differ in any
                        ' column stay separate.
                        cmd.CommandText = "SELECT DISTINCT color.* FROM OFT_CLAVES color Join OFT_LENTRA tratamiento On color.CARACTERISTICA = tratamiento.COLOR Where tratamiento.COLORACION = @coloracion Order By color.ORDEN"
                    Else
                        cmd.CommandText = "SELECT DISTINCT color.* FROM OFT_CLAVES color Join OFT_LENTRA tratamiento On color.CARACTERISTICA = tratamiento.COLOR Where tratamiento.COLORACION = @coloracion And (tratamiento.SERVICIO='P' Or tratamiento.SERVICIO='PL')  Order By color.ORDEN"
                    End If
                    ' A Nothing code is bound as an empty string instead of NULL, so it matches
                    ' rows whose COLORACION is empty rather than matching none.
                    cmd.Parameters.AddWithValue("@coloracion", If(codigoColoracion, ""))
                    cmd.Connection = oConexio
                    dataReader = cmd.ExecuteReader
                    Using dataReader
                        LogAlroza.EscribirEventLog("Acaba la select de Color", "getColorList")
                        LogAlroza.EscribirEventLog("Comença a omplir list Color", "getColorList")
                        ' With no rows the loop is skipped and an empty list is returned.
                        If dataReader.HasRows Then
                            While dataReader.Read
                                aux.Add(New ValuePair(dataReader.Item("CARACTERISTICA"), dataReader.Item("DESC_CARACT")))
                            End While
                        End If
                    End Using
                    LogAlroza.EscribirEventLog("Acaba d'omplir list Color", "getColorList")
                End Using
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "GetColorList")
            Finally

            End Try

            Return aux

        End Function

    End Class
End Namespace
