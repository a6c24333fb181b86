Imports System.Data.Objects
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model

Namespace DAO
    ''' <summary>
    ''' Every method opens its own context for the current client. Errors inside the Try are logged
    ''' and not thrown, so a failure looks like an empty or default result.
    ''' </summary>
    Public Class TrazadorDAO

        ' Función que retorna una lista con todos los trazadores
        ' result: Lista de trazadores

        Public Shared Function getTrazadores() As List(Of INFO_AGENTESTRAZADOR)
            ' The context is built outside the Try, so errors from the connection string reach the
            ' caller.
            Using context As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Dim result As New List(Of INFO_AGENTESTRAZADOR)()
                Try
                    Dim trazadores = From b In context.INFO_AGENTESTRAZADOR Order By b.ID Ascending
                    ' If the query fails, the empty list is returned. An empty result can mean no
                    ' rows or a logged error.
                    result = trazadores.ToList()
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString() + " || getTrazadores ", "")
                End Try
                Return result
            End Using
        End Function

        ' Función que retorna un trazador a partir de su identificador único
        ' @ID: identificador del objeto trazador a cargar
        ' result: trazador

        Public Shared Function getTrazador(ID As Integer) As INFO_AGENTESTRAZADOR
            Using context As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                ' First throws when no row has this ID. The catch then returns this blank entity,
                ' so callers must check its fields.
                Dim result As New INFO_AGENTESTRAZADOR()
                Try
                    Dim trazador = From b In context.INFO_AGENTESTRAZADOR Where b.ID = ID Order By b.ID Ascending
                    result = trazador.First()
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString() + " || getTrazador (ID=" + ID.ToString() + ")", "")
                End Try
                Return result
            End Using
        End Function

        ' Función que retorna el primer trazador dado de alta en la tabla de Trazadores
        ' result: trazador

        Public Shared Function getPrimerTrazador() As INFO_AGENTESTRAZADOR
            Using context As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Dim trazador As New INFO_AGENTESTRAZADOR()
                Try
                    Dim resultado = From oferta In context.INFO_AGENTESTRAZADOR Order By oferta.ID Ascending
                    ' An empty table makes First throw, so a blank entity is returned after
                    ' logging.
                    trazador = resultado.First()
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString() + " || getPrimerTrazador", "")
                End Try
                Return trazador
            End Using
        End Function

        ' Función que guarda una lista de trazadores en la tabla de trazadores (se usa para guardar offline)
        ' @lista: lista de trazadores

        Public Shared Sub saveTrazadores(lista As List(Of INFO_AGENTESTRAZADOR))
            Using context As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Try
                    ' SaveChanges runs once per item. Rows saved before a failure stay stored, and
                    ' the remaining items are skipped.
                    For Each Trazador In lista
                        context.AddToINFO_AGENTESTRAZADOR(Trazador)
                        context.SaveChanges()
                    Next
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString() + " || saveTrazadores ", "")
                End Try
            End Using
        End Sub

        ' Función que inserta una tupla en la tabla de Trazadores
        ' @NuevoTrazador: tupla a insertar

        Public Shared Sub insertTrazador(NuevoTrazador As INFO_AGENTESTRAZADOR)
            Using context As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Try
                    Dim ultimo As Integer
                    Try
                        ' Max throws on an empty table, and the catch uses 0, so the first row
                        ' gets ID 1. Existing IDs 3 and 7 give 8.
                        ultimo = (From b In context.INFO_AGENTESTRAZADOR Select b.ID).Max()
                    Catch ex As Exception
                        ultimo = 0
                    End Try
                    ' Any ID set by the caller is overwritten.
                    NuevoTrazador.ID = ultimo + 1
                    context.AddToINFO_AGENTESTRAZADOR(NuevoTrazador)
                    context.SaveChanges()
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString() + " || insertTrazador ", "")
                End Try
            End Using
        End Sub

        ' Función que actualiza los parametros de una tupla
        ' @trazador: Tupla a actualizar

        Public Shared Sub updateTrazador(trazador As INFO_AGENTESTRAZADOR)
            Using context As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Try
                    ' All rows are scanned to find the ID. When none matches, nothing is saved and
                    ' nothing is logged.
                    For Each actual In context.INFO_AGENTESTRAZADOR.ToList()
                        If trazador.ID = actual.ID Then
                            context.Attach(actual)
                            ' This copies the property values of the detached argument onto the
                            ' tracked row of the named entity set.
                            context.ApplyPropertyChanges("INFO_AGENTESTRAZADOR", trazador)
                            context.SaveChanges()
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString() + " || updateTrazador ", "")
                End Try
            End Using
        End Sub

        ' Función que borra una tupla (o todas si no se indica identificador)
        ' @ID: Clave única del trazador

        Public Shared Sub deleteTrazadores(Optional ID As Integer = 0)
            Using context As New ZenveNiaEntities(BaseDaoManager.formatConectionString(ModelLocator.GetInstance().Cliente.CLIENTE))
                Try
                    For Each Trazador In context.INFO_AGENTESTRAZADOR.ToList()
                        ' An ID of zero or less deletes every row, saving after each one. A
                        ' positive ID stops after its first match.
                        If ID <= 0 Or ID = Trazador.ID Then
                            context.INFO_AGENTESTRAZADOR.Context.DeleteObject(Trazador)
                            context.SaveChanges()
                            If ID = Trazador.ID Then
                                Exit For
                            End If
                        End If
                    Next
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString() + " || deleteTrazadores ", "")
                End Try
            End Using
        End Sub

    End Class
End Namespace
