' Brings a switch's configured sets and their feature buttons in line with the feature key maps of
' their set types, lists set devices from the EWSD sync view as out of sync or in sync, and starts
' a set-device sync run. UpdateCurrentSets loads buttons, sets and key-map features into in-memory
' tables, edits each set's DataSet from SetManagement.SELECT, and sends changed sets back through
' SetManagement.UPDATE. The two list methods differ only in their DataSame filter and hand their
' results back under "DataSet". The sync entry point stores the switch and request in the class
' fields m_SwitchGUID and m_RequestID. It then fills in set types before the comparison runs.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.SqlClientSpecific
Imports Unique.CUtil.MsgBox
Imports System.Runtime.InteropServices
Imports Unique.CAIRS.Core.Business.Logic
Imports Unique.Utilities.Metadata
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region "Update FKM/Set Combos to Match EWSD Data"
    ''' <summary>
    ''' Reads "SwitchGUID" from the state and writes a "WarningCollection" list back into it, with
    ''' one entry for each set whose update failed with a parsable conflict message.
    ''' </summary>
    Private Sub UpdateCurrentSets(ByVal p_modelState As ModelState)
        Dim lSwitchGuid As Guid = p_modelState.HashTable.Item("SwitchGUID")
        Dim ltblFBs As DataTable = GetFeatureButtonsBySwitch(lSwitchGuid)
        ' Starts as an empty table shaped by the schema; each Merge below appends key-map rows and
        ' adds any columns the loaded tables have that this one lacks.
        Dim ltblFKMFeat As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.FeatureKeyMapFeatIndex, False, False)

        ' Tracks the set types already loaded, so several sets that share a type load that type's
        ' key-map features only once.
        Dim llstFKMGuid As New List(Of Guid)
        Dim ltblSets As DataTable = GetSetList(lSwitchGuid)
        For liIndex As Integer = 0 To ltblSets.Rows.Count - 1
            Dim lGuidSetType As Guid = ltblSets.Rows(liIndex)(Common.Schema.SetMain.Fields.SetTypeGUID.ToString)
            Dim lGuidSet As Guid = ltblSets.Rows(liIndex)(Common.Schema.SetMain.Fields.GUID.ToString)
            If Not llstFKMGuid.Contains(lGuidSetType) Then
                ltblFKMFeat.Merge(GetFeatureKeyMapFeatures(lGuidSetType))
                llstFKMGuid.Add(lGuidSetType)
            End If
        Next

        ' Both views are refiltered again and again below, so each lookup reads only the rows
        ' matching the current filter.
        Dim ltblFBView As New DataView(ltblFBs)
        Dim ltblFKMFeatView As New DataView(ltblFKMFeat)
        Dim llstWarnings As New List(Of String)
        ' The command is only used in the Catch block, to look up a set name; one instance serves
        ' every set in the loop.
        Using lcmd As New FeatureKeyMapCommand
            For liIndex As Integer = 0 To ltblSets.Rows.Count - 1
                ' Column 0 is GUID because GetSetList selects GUID first; changing that SELECT
                ' order would break this filter.
                ltblFBView.RowFilter = "SetMainGUID='" & ltblSets.Rows(liIndex)(0).ToString & "'"
                Dim lGuidSetType As Guid = ltblSets.Rows(liIndex)(Common.Schema.SetMain.Fields.SetTypeGUID.ToString)
                Dim lGuidSet As Guid = ltblSets.Rows(liIndex)("GUID")
                ' All button edits for this set go into this DataSet and are saved together in one
                ' update at the end of the iteration.
                Dim ldsSet As DataSet = GetSetRecord(lGuidSet) 'loads the set record to be updated. 

                ' Check 1 keeps a button only if the set type's key map has a feature at the same
                ' row and column; for example, a button at row 2, column 3 with no key-map entry
                ' at 2/3 is deleted.
                For liFBIndex As Integer = 0 To ltblFBView.Count - 1
                    'Check 1---- existing FBs subtract matching FKMs
                    Dim intRow As Integer = CInt(ltblFBView.Item(liFBIndex).Item(Common.Schema.SetButton.Fields.Row.ToString))
                    Dim intColumn As Integer = CInt(ltblFBView.Item(liFBIndex).Item(Common.Schema.SetButton.Fields.Column.ToString))
                    Dim SearchString As String = String.Format("{0} = '{1}' AND {2} = '{3}' AND {4} = '{5}'", _
                         View.FeatureKeyMapFeaturesDetailed.Fields.SetTypeGUID.ToString, _
                         lGuidSetType.ToString, _
                         View.FeatureKeyMapFeaturesDetailed.Fields.Row.ToString, _
                         intRow.ToString, _
                         View.FeatureKeyMapFeaturesDetailed.Fields.Column.ToString, _
                         intColumn.ToString)

                    ltblFKMFeatView.RowFilter = SearchString

                    ' Deleting rows in ldsSet does not change ltblFBs, so the view used in Check 2
                    ' still holds the deleted buttons.
                    If ltblFKMFeatView.Count = 0 Then 'so we have to remove a FB. 
                        Dim lSetButtonGuid As Guid = ltblFBView.Item(liFBIndex).Item("SetButton" & Common.Schema.SetButton.Fields.GUID.ToString)

                        ' Deletes the SetButton row and only the first feature-detail row linked
                        ' to it; if the button is not in the loaded set, nothing is deleted.
                        Dim lrows() As DataRow = ldsSet.Tables("SetButton").Select("GUID='" & lSetButtonGuid.ToString & "'")
                        If lrows.Length > 0 Then
                            lrows(0).Delete()
                            Dim liRows() As DataRow = ldsSet.Tables("SetButtonFeaturesDetailed").Select(View.SetButtonFeaturesDetailed.Fields.SetButtonGUID.ToString & "='" & lSetButtonGuid.ToString & "'")

                            If liRows.Length > 0 Then liRows(0).Delete()
                        End If
                    End If

                Next

                'Check2---- Missing FBs, add matching FKMs
                ltblFKMFeatView.RowFilter = View.FeatureKeyMapFeaturesDetailed.Fields.SetTypeGUID.ToString & "='" & lGuidSetType.ToString & "'"
                ' Check 2 walks every key-map feature of the set type and either corrects the
                ' button at that position or creates one.
                For i As Integer = 0 To ltblFKMFeatView.Count - 1
                    Dim intRow As Integer = CInt(ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.Row.ToString))
                    Dim intColumn As Integer = CInt(ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.Column.ToString))

                    Dim SearchString As String = String.Format("{0} = '{1}' AND {2} = '{3}' AND {4} = '{5}'", _
                                             Common.Schema.SetButton.Fields.Row.ToString, _
                                             intRow.ToString, _
                                             Common.Schema.SetButton.Fields.Column.ToString, _
                                             intColumn.ToString, _
                                             "SetMainGUID", _
                                             lGuidSet.ToString)

                    ltblFBView.RowFilter = SearchString
                    ' A button already at this position only has its feature type replaced when it
                    ' differs from the key map's; its other detail values stay as they are.
                    If ltblFBView.Count > 0 Then
                        Dim lFKMFGuid As Guid = ltblFBView.Item(0)("SetButtonGUID")
                        Dim lGuidFBType As Guid = ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.FeatureButtonTypeGUID.ToString)

                        'sets primary button
                        Dim liRows() As DataRow = ldsSet.Tables("SetButtonFeaturesDetailed").Select(View.SetButtonFeaturesDetailed.Fields.SetButtonGUID.ToString & "='" & lFKMFGuid.ToString & "'")
                        ' Assumes the matched button has at least one feature-detail row in the
                        ' loaded DataSet.
                        Dim lguidfb As Guid = liRows(0).Item(View.SetButtonFeaturesDetailed.Fields.FeatureButtonTypeGUID.ToString)

                        If lguidfb <> lGuidFBType Then
                            liRows(0).Item(View.SetButtonFeaturesDetailed.Fields.FeatureButtonTypeGUID.ToString) = lGuidFBType
                        End If

                    Else
                        ' A new button gets a fresh GUID that links the SetButton row to its
                        ' feature-detail row added next.
                        Dim lbuttonguid As Guid = Guid.NewGuid
                        ldsSet.Tables("SetButton").Rows.Add( _
                             lbuttonguid, _
                             lGuidSet, _
                             intRow, intColumn _
                        )

                        ' Positional Rows.Add needs the values in the exact column order of the
                        ' SetButtonFeaturesDetailed table; reordering the table's columns would
                        ' put values in the wrong fields.
                        ldsSet.Tables("SetButtonFeaturesDetailed").Rows.Add( _
                             Guid.NewGuid, Guid.NewGuid, _
                             ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.FeatureButtonTypeGUID.ToString), _
                             lbuttonguid, _
                             ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.DisplayOption.ToString), _
                             ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.ExternalData.ToString), _
                             "", _
                             ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.SpeedDial.ToString), _
                             ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.DisplayText.ToString), _
                             ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.Text_CAIRS_Only.ToString), _
                             ltblFKMFeatView.Item(i).Item(View.FeatureKeyMapFeaturesDetailed.Fields.GenericData_CAIRS_Only.ToString), _
                             lSwitchGuid _
                        )
                    End If
                Next

                ' Sets with no deletions, changes or additions are not sent to SetManagement at
                ' all.
                If ldsSet.HasChanges Then
                    Try
                        Dim lmgr As New SetManagement

                        Dim lnewstate As New ModelState("SetManagement.UPDATE")
                        lnewstate.HashTable.Add("DataSet", ldsSet)
                        lmgr.ProcessRequest(lnewstate, m_UserPrivs)
                    Catch err As System.Exception
                        'handle consequences of conflict
                        Dim ErrNum As Integer
                        ' The set and button are read from the inner exception's text; for text
                        ' containing "(G, B1, 0, 0).", ErrNum points at the ", 0, 0)." part. If
                        ' that pattern is missing, no warning is added and the loop goes on to the
                        ' next set.
                        If err.InnerException IsNot Nothing AndAlso err.InnerException.ToString <> String.Empty Then ErrNum = InStr(err.InnerException.ToString, ", 0, 0).")
                        If ErrNum > 0 Then
                            ' Searches back from just before ", 0, 0)." to the comma before it, so
                            ' the trimmed text between them (B1 in the example) is the button
                            ' text.
                            Dim CommaforSwitch As Integer = InStrRev(err.InnerException.ToString, ",", ErrNum - 1)
                            Dim FeaturebuttonTxt As String = Trim(Mid(err.InnerException.ToString, CommaforSwitch + 1, ErrNum - CommaforSwitch - 1))
                            ErrNum = CommaforSwitch
                            ' Moves back to the opening parenthesis; the text between it and that
                            ' comma (G in the example) is turned into the set GUID.
                            CommaforSwitch = InStrRev(err.InnerException.ToString, "(", ErrNum - 1)
                            Dim SetGuid As Guid = GuidHelper.ObjectToGuid(Mid(err.InnerException.ToString, CommaforSwitch + 1, ErrNum - CommaforSwitch - 1))
                            ' Turns the set GUID into a set name through the shared command, so
                            ' the warning names the set.
                            lcmd.ConfiguredSets.SetMainGUID = SetGuid
                            Dim setname As String = lcmd.ConfiguredSets.ExecuteScalar
                            llstWarnings.Add("FKM cannot be updated on this set " & setname & " because of an existing assignment on button " & FeaturebuttonTxt & ".")
                        End If
                    End Try
                End If
            Next
        End Using
        ' Added even when it is empty, so callers always find the key after this method runs.
        p_modelState.HashTable.Add("WarningCollection", llstWarnings)
    End Sub

    ''' <summary>
    ''' Returns every ConfiguredSetFeatureButtons row for the switch, with a parameter for the
    ''' switch GUID; UpdateCurrentSets reads SetMainGUID, Row, Column and SetButtonGUID from it.
    ''' </summary>
    Private Function GetFeatureButtonsBySwitch(ByVal switchGuid As Guid) As DataTable

        Dim lDaoH As New DAOHelper(Nothing, Nothing, Nothing)
        Dim lDbCmd As New DAOHelper.DAOCommandBuilder(lDaoH)

        lDbCmd.AddRawSQLText(" SELECT * FROM ConfiguredSetFeatureButtons WHERE ")
        lDbCmd.AddSQLExpression(Common.Schema.SetMain.Fields.SwitchGUID.ToString(), "=", switchGuid, DbType.Guid)
        Dim ltblFBs As New DataTable
        ltblFBs.Load(lDaoH.DB.ExecuteReader(lDbCmd.BuildDbCommand(True)))

        Return ltblFBs
    End Function

    ''' <summary>
    ''' Loads the key-map feature rows for one set type; the caller merges the results for all
    ''' distinct types into one table.
    ''' </summary>
    Private Function GetFeatureKeyMapFeatures(ByVal fkmGuid As Guid) As DataTable

        Dim lDaoH As New DAOHelper(Nothing, Nothing, Nothing)
        Dim lDbCmd As New DAOHelper.DAOCommandBuilder(lDaoH)

        lDbCmd.AddRawSQLText(" SELECT * FROM FeatureKeyMapFeaturesDetailed WHERE ")
        lDbCmd.AddSQLExpression(View.FeatureKeyMapFeaturesDetailed.Fields.SetTypeGUID.ToString, "=", fkmGuid, DbType.Guid)
        Dim ltblFKMFEat As New DataTable
        ltblFKMFEat.Load(lDaoH.DB.ExecuteReader(lDbCmd.BuildDbCommand(True)))
        Return ltblFKMFEat
    End Function

    ''' <summary>
    ''' Fetches one set through SetManagement under the current user privileges and returns the
    ''' DataSet it places in the state under "DataSet".
    ''' </summary>
    Private Function GetSetRecord(ByVal setGuid As Guid) As DataSet
        Dim lmgr As New SetManagement
        Dim lnewstate As New ModelState("SetManagement.SELECT")
        lnewstate.HashTable.Add("GUID", setGuid)
        lmgr.ProcessRequest(lnewstate, m_UserPrivs)
        Dim ds As DataSet = lnewstate.HashTable.Item("DataSet")
        Return ds
    End Function

    ''' <summary>
    ''' Returns GUID and SetTypeGUID for the switch's sets, leaving out sets without a set type,
    ''' because those have no key map to compare against.
    ''' </summary>
    Private Function GetSetList(ByVal switchGuid As Guid) As DataTable

        Dim lDaoH As New DAOHelper(Nothing, Nothing, Nothing)
        Dim lDbCmd As New DAOHelper.DAOCommandBuilder(lDaoH)

        lDbCmd.AddRawSQLText(" SELECT GUID," & Common.Schema.SetMain.Fields.SetTypeGUID.ToString & " FROM SetMain WHERE ")
        lDbCmd.AddSQLExpression("SwitchGUID", "=", switchGuid, DbType.Guid)
        lDbCmd.AddRawSQLText(" AND ")
        ' The " IS NOT " operator with DBNull.Value turns into a null test on SetTypeGUID.
        lDbCmd.AddSQLExpression(Common.Schema.SetMain.Fields.SetTypeGUID.ToString(), " IS NOT ", _
            DBNull.Value, DbType.Guid)
        Dim ltblSets As New DataTable
        ltblSets.Load(lDaoH.DB.ExecuteReader(lDbCmd.BuildDbCommand(True)))
        Return ltblSets
    End Function
#End Region

#Region "Do_EWSD_LoadSetDevice_OutOfSync/Do_EWSD_LoadSetDevice_InSync"

    ''' <summary>
    ''' Lists the switch's set devices whose data is not marked as the same, counting a null
    ''' DataSame as out of sync, and stores the result under "DataSet".
    ''' </summary>
    Private Sub Do_EWSD_LoadSetDevice_OutOfSync(ByVal p_modelState As ModelState)
        Dim lDisplayBuilder As New DisplayBuilderHelper

        Dim lSwitchGuid As Guid = p_modelState.HashTable.Item("GUID")
        Dim lSort As String

        Dim lSearchSD As New Search.Group(Search.SearchOperator.And)

        lSearchSD.AddItemToSearch(New Search.Item(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID.ToString, "=", lSwitchGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))

        ' The Or group lets the query match both DataSame = False and a missing value, then joins
        ' that group to the switch filter with And.
        Dim lSearchPort As New Search.Group(Search.SearchOperator.Or)
        lSearchPort.AddItemToSearch(New Search.Item(SwitchSync_EWSD_Port.Fields.DataSame.ToString, "=", "False", DbType.Boolean, "", Search.SimpleSqlFunctionType.None))
        lSearchPort.AddItemToSearch(New Search.Item(SwitchSync_EWSD_Port.Fields.DataSame.ToString, " IS ", DBNull.Value, DbType.Boolean, "", Search.SimpleSqlFunctionType.None))

        lSearchSD.AddGroupToSearch(lSearchPort)

        ' Orders by device name, then KF, by default; DoList_OrderByClause gets the state and this
        ' default and returns the clause that is used.
        lSort = " ORDER BY " & SwitchSync_EWSD_SetDevice.Fields.DeviceName.ToString & "," & SwitchSync_EWSD_SetDevice.Fields.KF.ToString
        Dim lDao As New DAOBase(Nothing)
        lSort = lDao.DoList_OrderByClause(p_modelState, lSort)

        ' Shares its display definition with the in-sync list, so both lists have the same columns
        ' and privilege filtering.
        Dim lDs As DataSet = lDisplayBuilder.BuildDisplayDataByUserPrivileges("SwitchSync.List.SETDEVICESYNC", m_UserPrivs, lSearchSD, lSort, Nothing, Nothing, p_modelState, Nothing, Nothing)
        p_modelState.HashTable.Item("DataSet") = lDs
    End Sub

    ''' <summary>
    ''' The counterpart of the out-of-sync list: same switch filter and sort, but only rows where
    ''' DataSame is True, so rows with a null value show in neither list.
    ''' </summary>
    Private Sub Do_EWSD_LoadSetDevice_InSync(ByVal p_modelState As ModelState)
        Dim lDisplayBuilder As New DisplayBuilderHelper

        Dim lSwitchGuid As Guid = p_modelState.HashTable.Item("GUID")
        Dim lSort As String

        Dim lSearchSD As New Search.Group(Search.SearchOperator.And)

        lSearchSD.AddItemToSearch(New Search.Item(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID.ToString, "=", lSwitchGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))

        lSearchSD.AddItemToSearch(New Search.Item(SwitchSync_EWSD_SetDevice.Fields.DataSame.ToString, "=", "True", DbType.Boolean, "", Search.SimpleSqlFunctionType.None))

        lSort = " ORDER BY " & SwitchSync_EWSD_SetDevice.Fields.DeviceName.ToString & "," & SwitchSync_EWSD_SetDevice.Fields.KF.ToString
        Dim lDao As New DAOBase(Nothing)
        lSort = lDao.DoList_OrderByClause(p_modelState, lSort)

        Dim lDs As DataSet = lDisplayBuilder.BuildDisplayDataByUserPrivileges("SwitchSync.List.SETDEVICESYNC", m_UserPrivs, lSearchSD, lSort, Nothing, Nothing, p_modelState, Nothing, Nothing)
        p_modelState.HashTable.Item("DataSet") = lDs
    End Sub

#End Region

#Region "Perform SetDevice Sync"

    ''' <summary>
    ''' Sets the shared privileges field first, because the code later in the sync run reads
    ''' m_UserPrivs rather than taking privileges as a parameter.
    ''' </summary>
    Friend Sub Do_EWSD_PerformSetDeviceSync(ByVal modState As ModelState, _
                               ByVal userPrivileges As Privileges)
        m_UserPrivs = userPrivileges
        Do_EWSD_PerformSetDeviceSync(modState)
    End Sub

    ''' <summary>
    ''' Expects "SwitchGUID" and "RequestId" in the state and keeps them in fields for the steps
    ''' that follow.
    ''' </summary>
    Private Sub Do_EWSD_PerformSetDeviceSync(ByVal p_modelState As ModelState)

        m_SwitchGUID = p_modelState.HashTable("SwitchGUID")
        m_RequestID = p_modelState.HashTable("RequestId")

        ' Set types are filled in before the comparison, so the comparison sees the updated sets.
        Do_EWSD_PerformSetDeviceSync_FillInSpeedDialsSetTypes()

        ' The value returned by the comparison is handed back to the caller as "OutofSyncCount".
        p_modelState.HashTable("OutofSyncCount") = Do_EWSD_PerformSetDeviceSync_CompareTables(p_modelState)

    End Sub

    ''' <summary>
    ''' Looks up the set type for the EWSD switch type and passes it, with the current switch, to
    ''' UpdateSetMain_Switchguid_SetTypeGUID.
    ''' </summary>
    Private Sub Do_EWSD_PerformSetDeviceSync_FillInSpeedDialsSetTypes()

        Dim lSetTypeGuid As Object
        Dim lDAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Using lcmd As DbCommand = GetSetTypeBySwitchType_SwitchTypeCommand(lDAOHelper, DTO.Table.Switch.SwitchType.EWSD)
            lSetTypeGuid = lDAOHelper.DB.ExecuteScalar(lcmd)
        End Using

        ' With no matching row, ExecuteScalar returns Nothing, and no set is changed.
        If lSetTypeGuid Is Nothing Then
            Exit Sub
        End If

        UpdateSetMain_Switchguid_SetTypeGUID(m_SwitchGUID, lSetTypeGuid)

    End Sub

#End Region

End Class
