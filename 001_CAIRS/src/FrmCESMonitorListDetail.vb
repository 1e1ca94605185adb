Imports Unique.Utilities
Imports CAIRS.ControlUtilities.Generic
Imports CesMonitorSchema = Unique.CAIRS.Common.Schema.CESMonitor

''' <summary>
''' Read-only list of the CES instances that signal they are running (one row per machine, see the
''' CESMonitor DAO: each instance updates its Last_Check_In_Date about once a minute).
''' DeleteInactiveInstances removes the rows of instances that stopped signalling.
''' </summary>
Public Class FrmCESMonitorListDetail
    Inherits FrmGenericListDetails

    ''' <summary>
    ''' An instance that has not checked in for this many minutes counts as offline (it signals
    ''' about once a minute).
    ''' </summary>
    Private Const OfflineAfterMinutes As Integer = 5

    Public Sub New()
        MyBase.New(New UniqueActionSet(Unique.CAIRS.Common.Actions.CESMonitor.List, Nothing, Nothing, Nothing, Unique.CAIRS.Common.Actions.CESMonitor.Delete, "CES Monitor"), False, True)
    End Sub

    ''' <summary>
    ''' The monitor list returns its rows as a DataTable (not a DataSet); the rows are shown as they
    ''' come.
    ''' </summary>
    Public Overrides Function LoadList() As Boolean
        Try
            Dim ds As DataSet = LoadMonitorRows()
            If ds Is Nothing Then Return False
            Return MyBase.LoadList(ds)
        Catch ex As Exception
            GridControl1.ClearGridContents("An error occurred while loading the data for this form", True)
            DisplayMessage.ShowErrorForm(Me, ex)
            Return False
        End Try
    End Function

    Public Overrides Function ReloadData() As Boolean
        ClearSearchControl()
        Return LoadList()
    End Function

    Private Function LoadMonitorRows() As DataSet
        Dim modelList As New ModelState(Unique.CAIRS.Common.Actions.CESMonitor.List)
        WinController.TransferControl(modelList)
        If modelList.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Me, modelList.Exception)
            Return Nothing
        End If
        Dim dt As DataTable = TryCast(modelList.HashTable("DataTable"), DataTable)
        If dt Is Nothing Then Return Nothing
        Dim ds As New DataSet
        If dt.DataSet IsNot Nothing Then dt = dt.Copy()
        ds.Tables.Add(dt)
        Return ds
    End Function

    ''' <summary>
    ''' Deletes every monitor row whose instance has not checked in for OfflineAfterMinutes minutes
    ''' (or never did), after the user agreed, and reloads the list.
    ''' </summary>
    Public Sub DeleteInactiveInstances()
        Try
            Dim ds As DataSet = LoadMonitorRows()
            If ds Is Nothing Then Exit Sub

            Dim fnGuid As String = CesMonitorSchema.Fields.GUID.ToString
            Dim fnCheckIn As String = CesMonitorSchema.Fields.Last_Check_In_Date.ToString
            Dim limit As Date = Now.AddMinutes(-OfflineAfterMinutes)
            Dim offline As New List(Of Guid)
            For Each dr As DataRow In ds.Tables(0).Rows
                If dr.IsNull(fnCheckIn) OrElse CDate(dr(fnCheckIn)) < limit Then
                    offline.Add(New Guid(dr(fnGuid).ToString))
                End If
            Next

            If offline.Count = 0 Then
                DisplayMessage.ShowMessage("There are no offline CES instances.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If DisplayMessage.ShowMessage(offline.Count & " CES instance(s) have not checked in for " & OfflineAfterMinutes & " minutes.  Delete them from the monitor?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

            For Each instanceGuid As Guid In offline
                Dim modelDelete As New ModelState(Unique.CAIRS.Common.Actions.CESMonitor.Delete)
                modelDelete.HashTable("GUID") = instanceGuid
                WinController.TransferControl(modelDelete)
                If modelDelete.Exception IsNot Nothing Then
                    DisplayMessage.ShowErrorForm(Me, modelDelete.Exception)
                    Exit For
                End If
            Next

            ReloadData()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

End Class
