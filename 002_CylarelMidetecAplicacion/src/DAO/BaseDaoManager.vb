Imports System.Configuration

Namespace DAO
''' <summary>
''' Hands out one shared Entity Framework context for the current client's SQLite file.
''' </summary>
Public Class BaseDaoManager

    ''' <summary>
    ''' Built once, when the class is first used, for the client set at that moment. Later client
    ''' changes do not reach this connection.
    ''' </summary>
    Public Shared oConexioSQLite As New SQLite.SQLiteConnection(formatConectionStringSQL(Model.ModelLocator.GetInstance.Cliente.CLIENTE))
    Private Shared _instance As ZenveNiaEntities

    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Reuses the context until needOpen reports it missing or Broken, so a Closed connection is
    ''' still reused. On failure it logs, shows a message and returns the previous instance, which
    ''' may be Nothing.
    ''' </summary>
    Public Shared Function GetInstance() As ZenveNiaEntities
        Try
            If (needOpen()) Then
                Dim conexion = formatConectionString(Model.ModelLocator.GetInstance().Cliente.CLIENTE)
                _instance = New ZenveNiaEntities(conexion)
            End If
        Catch ex As Exception
            Modulos.LogAlroza.EscribirEventLog(ex.ToString, "BaseDaoManager.GetInstance")
            System.Windows.MessageBox.Show(Resources.Strings.error_base_de_datos)
        End Try

        Return _instance
    End Function

    ''' <summary>
    ''' Path is FolderAlroza\client[_Entorno]_NombreBD. For example, client "C01", Entorno
    ''' "PRUEBAS" and NombreBD "x.db" give "...\C01_PRUEBAS_x.db".
    ''' </summary>
    Public Shared Function formatConectionString(Optional ClienteInternet As String = Nothing) As String
        ' Without a client, the current one in ModelLocator is used.
        If ClienteInternet Is Nothing Then ClienteInternet = Model.ModelLocator.GetInstance().Cliente.CLIENTE
        Dim pwd As String = "CHANGE_ME_DB_PASSWORD"
        Dim ClienteInternet_EntornoBD As String = ClienteInternet.Trim()

        Dim Entorno = System.Configuration.ConfigurationManager.AppSettings("EntornoAppConfig")
        ' Only "PRODUCCION" omits the suffix. A missing EntornoAppConfig compares as empty, so the
        ' name gets a bare "_".
        If Entorno <> "PRODUCCION" Then
            ClienteInternet_EntornoBD = ClienteInternet_EntornoBD + "_" + Entorno
        End If

        ClienteInternet_EntornoBD = ClienteInternet_EntornoBD + "_" + System.Configuration.ConfigurationManager.AppSettings("NombreBD")
        ClienteInternet_EntornoBD = Modulos.Utilidades.FolderAlroza() + "\" + ClienteInternet_EntornoBD

        ' The path is double-quoted inside the single-quoted provider string. It must match
        ' formatConectionStringSQL so both open the same file. The model files are embedded in this
        ' assembly: naming it spares Entity Framework the search of every assembly ("res://*/"),
        ' which also asks ASP.NET for its path, and under Mono that swaps the application's
        ' settings for the web ones.
        Dim sModelo As String = "res://" + GetType(BaseDaoManager).Assembly.GetName().Name + "/Dao.ModelCylarelDB."
        Return "metadata=" + sModelo + "csdl|" + sModelo + "ssdl|" + sModelo + "msl;provider=System.Data.SQLite; provider connection string='data source=""" + ClienteInternet_EntornoBD + """" + If(CifradoDisponible(), ";password=" + pwd, "") + "'"
    End Function

    ''' <summary>
    ''' Plain ADO.NET form of the same file path, used for the shared SQLite connection.
    ''' </summary>
    Public Shared Function formatConectionStringSQL(ClienteInternet As String) As String
        Dim pwd As String = "CHANGE_ME_DB_PASSWORD"
        Dim ClienteInternet_EntornoBD As String = ClienteInternet.Trim()

        Dim Entorno = System.Configuration.ConfigurationManager.AppSettings("EntornoAppConfig")
        If Entorno <> "PRODUCCION" Then
            ClienteInternet_EntornoBD = ClienteInternet_EntornoBD + "_" + Entorno
        End If

        ClienteInternet_EntornoBD = ClienteInternet_EntornoBD + "_" + System.Configuration.ConfigurationManager.AppSettings("NombreBD")
        ClienteInternet_EntornoBD = Modulos.Utilidades.FolderAlroza() + "\" + ClienteInternet_EntornoBD

        Return "provider=System.Data.SQLite;Data Source=" + ClienteInternet_EntornoBD + ";Version=3" + If(CifradoDisponible(), ";password='" + pwd + "'", "")
    End Function

    ''' <summary>
    ''' The password needs the codec built into System.Data.SQLite, which only its older Windows
    ''' engines have (1.0.111 has it; 1.0.115.5 asks for a paid extension instead), so elsewhere
    ''' the file is opened without it.
    ''' </summary>
    Private Shared Function CifradoDisponible() As Boolean
        Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso SQLite.SQLiteConnection.DefineConstants.Contains("INTEROP_CODEC")
    End Function

    ''' <summary>
    ''' Only clears the reference, so the next GetInstance builds a new context.
    ''' </summary>
    Public Shared Sub closeInstance()
        _instance = Nothing
    End Sub

    Private Shared Function needOpen() As Boolean
        If _instance Is Nothing Then
            Return True
        End If

        If _instance.Connection Is Nothing Then
            Return True
        End If

        If _instance.Connection.State = System.Data.ConnectionState.Broken Then
            Return True
        End If

        Return False
    End Function

End Class
End Namespace
