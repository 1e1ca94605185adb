Imports System.Configuration
Imports System.Data.SqlClient

''' <summary>The client's start in process: a start step that fails shows its error once and ends the start.</summary>
<Collection("User settings")>
Public Class StartupManagerTests

    Private Shared Sub Execute(connection As String, sql As String)
        Using c As New SqlConnection(connection)
            c.Open()
            Call New SqlCommand(sql, c).ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub AFailedStartStepShowsItsErrorAndLaunchReturnsNothing()
        ' The database passes the connection check (it has the version table) but holds no system settings.
        Dim cs As String = ConfigurationManager.ConnectionStrings("LocalSqlServer").ConnectionString
        Dim master As String = New SqlConnectionStringBuilder(cs) With {.InitialCatalog = "master"}.ConnectionString
        Dim name As String = New SqlConnectionStringBuilder(cs).InitialCatalog
        Try
            Execute(master, "DROP DATABASE [" & name & "]")
        Catch ex As SqlException
            ' Not left over from an earlier run.
        End Try
        Execute(master, "CREATE DATABASE [" & name & "]")
        Execute(cs, "CREATE TABLE [" & Unique.CAIRS.Common.Schema.Version.TblName & "] (Version_Number nvarchar(50))")

        CAIRS.UICore.CoreSettingsManager.Initialize()
        ' Under Mono the process's configuration turns to the machine's once a SOAP client exists (the facade makes one).
        Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = cs
        Dim useWebService As Boolean = Unique.Base.Gateway.Settings.UseWebService
        Unique.Base.Gateway.Settings.UseWebService = False
        Dim shown As New List(Of CAIRS.DisplayMessageArgs)
        Dim record As CAIRS.DisplayMessage.MessageBoxShownEventHandler = Sub(a) shown.Add(a)
        AddHandler CAIRS.DisplayMessage.MessageBoxShown, record
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Assert.Null(New CAIRS.StartupManager().Launch())
            Assert.Contains("systemsettings", shown.Single().Exception.Message.ToLowerInvariant())
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            RemoveHandler CAIRS.DisplayMessage.MessageBoxShown, record
            Unique.Base.Gateway.Settings.UseWebService = useWebService
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = Nothing
        End Try
    End Sub

End Class
