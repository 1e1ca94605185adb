' At system startup, starts the Solr search service when SOLR search is enabled and database
' connections are allowed, and registers a shutdown handler that stops it. Any exception during
' startup is written to the Application event log instead of being thrown.
Imports System.Diagnostics

Imports Unique.Framework
Imports Unique.Utilities
Imports Unique.CoreBase.GlobalSearch
Imports Unique.CoreBase.Root.DAOCore

Public Class SolrServiceManager
    Implements SystemEventsManager.ISystemStartup

    Public Sub OnStartup(p_isInvokedFromClient As Boolean) Implements SystemEventsManager.ISystemStartup.OnStartup
        Try
            If (Not SystemSetting.Category.SOLR.EnableSOLRSearch()) Then Return
            If DAOSettings.PreventDBConnection Then Return
            ' The shutdown handler is registered only when both checks pass, before the service is
            ' booted.
            AddHandler SystemEventsManager.SystemShutdown, AddressOf Shutdown
            SolrUtility.BootupService(False)
        Catch ex As Exception
            EventLog.WriteEntry("Application", "Solr service failed to start because of an error retrieving the database settings. This typically means the database connection string in the LORVEBEX web.config file is incorrect")
        End Try
    End Sub

    Private Sub Shutdown(ByVal sender As Object, ByVal e As EventArgs)
        ' While a debugger is attached the service is left running at shutdown.
        If Not Debugger.IsAttached Then
            SolrUtility.StopService(False)
        End If
    End Sub
End Class
