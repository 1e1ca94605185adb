Imports System.Data.Common
Imports Unique.Utilities

Partial Public Class SetManagement

    ''' <summary>
    ''' SELECT.GetConfigurationType: how a saved set is opened (ConfiguredSet.GetConfigurationType).
    ''' Needs the set's GUID under "GUID". "DataSet" gets one table with a row for the set (none when
    ''' there is no such set) and three flags, named as View.SetManagement's fields:
    ''' IsHuntGroupScript when one of the set's buttons or directory lines is the pilot of a
    ''' multi-line hunt group, IsHuntGroupMemberScript when one of them is a member of one, and
    ''' IsSubloaderScript when such a hunt group was imported from the switch (its sets are
    ''' configured as plain sets).
    ''' </summary>
    Private Sub DoGetConfigurationType(ByVal p_modelState As ModelState)
        Dim setGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable(Schema.SetMain.Fields.GUID.ToString))
        Dim sm As New Schema.SetMain
        Dim hg As New Schema.SwitchHuntGroup
        Dim hgm As New Schema.SwitchHuntGroupMember
        Dim view As New Schema.View.SetManagement
        Dim setMainGuid As String = sm.TableName & "." & Schema.SetMain.Fields.GUID.ToString
        Dim pilotOfSet As String = InSetButtonsOrLines(hg.TableName & "." & Schema.SwitchHuntGroup.Fields.Pilot_Member.ToString, setMainGuid) &
            " OR " & InSetButtonsOrLines(hg.TableName & "." & Schema.SwitchHuntGroup.Fields.PilotDirHuntGroupMemberGUID.ToString, setMainGuid)
        Dim memberOfSet As String = InSetButtonsOrLines(hgm.TableName & "." & Schema.SwitchHuntGroupMember.Fields.SetButtonGUID.ToString, setMainGuid) &
            " OR " & InSetButtonsOrLines(hgm.TableName & "." & Schema.SwitchHuntGroupMember.Fields.Member.ToString, setMainGuid) &
            " OR " & InSetButtonsOrLines(hgm.TableName & "." & Schema.SwitchHuntGroupMember.Fields.DirectoryLineGUID.ToString, setMainGuid)
        Dim imported As String = hg.TableName & "." & Schema.SwitchHuntGroup.Fields.Imported.ToString & " = 1"

        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim b As New DAOHelper.DAOCommandBuilder(helper)
        b.AddRawSQLText("SELECT " & setMainGuid & " AS " & view.Fn(Schema.View.SetManagement.Fields.GUID) & ", " &
            Flag("SELECT 1 FROM " & hg.TableName & " WHERE " & imported & " AND (" & pilotOfSet & " OR " & hg.TableName & "." & Schema.SwitchHuntGroup.Fields.GUID.ToString &
                 " IN (SELECT " & Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString & " FROM " & hgm.TableName & " WHERE " & memberOfSet & "))",
                 view.Fn(Schema.View.SetManagement.Fields.IsSubloaderScript)) & ", " &
            Flag("SELECT 1 FROM " & hg.TableName & " WHERE " & pilotOfSet, view.Fn(Schema.View.SetManagement.Fields.IsHuntGroupScript)) & ", " &
            Flag("SELECT 1 FROM " & hgm.TableName & " WHERE " & memberOfSet, view.Fn(Schema.View.SetManagement.Fields.IsHuntGroupMemberScript)) &
            " FROM " & sm.TableName & " WHERE ")
        b.AddSQLExpression(setMainGuid, "=", setGuid, DbType.Guid)
        Using cmd As DbCommand = b.BuildDbCommand(True)
            Dim ds As DataSet = helper.DB.ExecuteDataSet(cmd)
            ds.Tables(0).TableName = view.ViewName
            p_modelState.HashTable("DataSet") = ds
        End Using
    End Sub

    ''' <summary>"(field IN (the set's button GUIDs) OR field IN (the set's directory line GUIDs))" for the set setMainGuid names.</summary>
    Private Shared Function InSetButtonsOrLines(ByVal field As String, ByVal setMainGuid As String) As String
        Dim sb As New Schema.SetButton
        Dim dl As New Schema.DirectoryLine
        Dim buttons As String = "SELECT " & sb.TableName & "." & Schema.SetButton.Fields.GUID.ToString & " FROM " & sb.TableName &
            " WHERE " & sb.TableName & "." & Schema.SetButton.Fields.SetGUID.ToString & " = " & setMainGuid
        Dim lines As String = "SELECT " & dl.TableName & "." & Schema.DirectoryLine.Fields.GUID.ToString & " FROM " & dl.TableName &
            " INNER JOIN " & sb.TableName & " ON " & dl.TableName & "." & Schema.DirectoryLine.Fields.SetButtonGUID.ToString & " = " & sb.TableName & "." & Schema.SetButton.Fields.GUID.ToString &
            " WHERE " & sb.TableName & "." & Schema.SetButton.Fields.SetGUID.ToString & " = " & setMainGuid
        Return "(" & field & " IN (" & buttons & ") OR " & field & " IN (" & lines & "))"
    End Function

    ''' <summary>A bit column that is 1 when the subquery finds a row.</summary>
    Private Shared Function Flag(ByVal subQuery As String, ByVal columnName As String) As String
        Return "CAST(CASE WHEN EXISTS (" & subQuery & ") THEN 1 ELSE 0 END AS bit) AS " & columnName
    End Function

    ''' <summary>
    ''' SELECT.GetSetManagementList: the set's rows of the SetManagementList view (one a directory
    ''' line), for an order or ticket opened from the set (FrmSetManagementNew.OpenNewWorkOrder).
    ''' Needs the set's GUID under "GUID".
    ''' </summary>
    Private Sub DoGetSetManagementList(ByVal p_modelState As ModelState)
        Dim setGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim list As New Schema.View.SetManagementList
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim b As New DAOHelper.DAOCommandBuilder(helper)
        b.AddRawSQLText("SELECT * FROM " & list.ViewName & " WHERE ")
        b.AddSQLExpression(list.Fn(Schema.View.SetManagementList.Fields.GUID), "=", setGuid, DbType.Guid)
        b.AddRawSQLText(" ORDER BY " & list.Fn(Schema.View.SetManagementList.Fields.Number))
        Using cmd As DbCommand = b.BuildDbCommand(True)
            Dim ds As DataSet = helper.DB.ExecuteDataSet(cmd)
            ds.Tables(0).TableName = list.ViewName
            p_modelState.HashTable("DataSet") = ds
        End Using
    End Sub

    ''' <summary>
    ''' SELECT.GetButtonsBySetGUID: the set's buttons as an order's set device shows them (the
    ''' ConfiguredSetComponentButtons view), by button number. Needs the set's GUID under "GUID".
    ''' </summary>
    Private Sub DoGetButtonsBySetGUID(ByVal p_modelState As ModelState)
        Dim setGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim buttons As New Schema.View.ConfiguredSetComponentButtons
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim b As New DAOHelper.DAOCommandBuilder(helper)
        b.AddRawSQLText("SELECT * FROM " & buttons.ViewName & " WHERE ")
        b.AddSQLExpression(buttons.Fn(Schema.View.ConfiguredSetComponentButtons.Fields.SetMainGUID), "=", setGuid, DbType.Guid)
        b.AddRawSQLText(" ORDER BY " & buttons.Fn(Schema.View.ConfiguredSetComponentButtons.Fields.Button_Number))
        Using cmd As DbCommand = b.BuildDbCommand(True)
            Dim ds As DataSet = helper.DB.ExecuteDataSet(cmd)
            ds.Tables(0).TableName = buttons.ViewName
            p_modelState.HashTable("DataSet") = ds
        End Using
    End Sub

    ''' <summary>
    ''' LIST.GetButtonNumberFromDirLine: the number of the button that carries the directory line
    ''' "AltGUID" (an order's set component), under "ButtonNumber". Throws when no button carries
    ''' that line.
    ''' </summary>
    Private Sub DoGetButtonNumberFromDirLine(ByVal p_modelState As ModelState)
        Dim lineGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("AltGUID"))
        Dim sb As New Schema.SetButton
        Dim dl As New Schema.DirectoryLine
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim b As New DAOHelper.DAOCommandBuilder(helper)
        b.AddRawSQLText("SELECT " & sb.TableName & "." & Schema.SetButton.Fields.Button_Number.ToString & " FROM " & sb.TableName &
            " INNER JOIN " & dl.TableName & " ON " & dl.TableName & "." & Schema.DirectoryLine.Fields.SetButtonGUID.ToString & " = " & sb.TableName & "." & Schema.SetButton.Fields.GUID.ToString & " WHERE ")
        b.AddSQLExpression(dl.TableName & "." & Schema.DirectoryLine.Fields.GUID.ToString, "=", lineGuid, DbType.Guid)
        Using cmd As DbCommand = b.BuildDbCommand(True)
            Dim value As Object = helper.DB.ExecuteScalar(cmd)
            If value Is Nothing OrElse value Is DBNull.Value Then
                Throw New UniqueException("No set button carries the directory line " & lineGuid.ToString & ".")
            End If
            p_modelState.HashTable("ButtonNumber") = value
        End Using
    End Sub

    ''' <summary>
    ''' LIST.GetUnassignedSets: the sets (the Set Devices list's rows) a work order can take, those
    ''' not yet among the order's related records. The order's GUID comes under "WorkOrderGUID" (a
    ''' string or a Guid; none lists every set); the client's search is applied as for any list.
    ''' </summary>
    Private Sub DoGetUnassignedSets(ByVal p_modelState As ModelState)
        Dim orderGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("WorkOrderGUID"))
        Dim list As New Schema.View.SetManagementList
        Dim searchGroup As New Search.Group(Search.SearchOperator.And)
        If orderGuid <> Guid.Empty Then
            Dim related As New Schema.WorkOrderRelatedRecords
            Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim b As New DAOHelper.DAOCommandBuilder(helper)
            b.AddRawSQLText("SELECT " & Schema.WorkOrderRelatedRecords.Fields.RecordGUID.ToString & " FROM " & related.TableName & " WHERE ")
            b.AddSQLExpression(Schema.WorkOrderRelatedRecords.Fields.OrderGUID.ToString, "=", orderGuid, DbType.Guid)
            Using cmd As DbCommand = b.BuildDbCommand(True)
                Using ds As DataSet = helper.DB.ExecuteDataSet(cmd)
                    For Each dr As DataRow In ds.Tables(0).Rows
                        If dr(0) Is DBNull.Value Then Continue For
                        searchGroup.AddItemToSearch(New Search.Item(list.Fn(Schema.View.SetManagementList.Fields.GUID), "<>", dr(0), DbType.Guid))
                    Next
                End Using
            End Using
        End If
        Dim display As New Display.Keys.SetManagement.DisplayList
        DoList(p_modelState, searchGroup, display.DisplayKey, display.OrderByClause)
    End Sub

End Class
