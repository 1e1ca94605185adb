' Implements the data-access object for set buttons: standard insert, update, delete and select go
' through DAOBase, and three custom action keys add an import display, a cleanup of invalid
' buttons and a report of key map discrepancies. The report loads sets that have a feature key
' map, compares each key map entry with the features actually placed on that set's buttons, and
' returns the mismatches as a DataSet in the model state under "DataSet". The cleanup first
' deletes buttons nothing refers to, then deletes buttons listed by the out-of-range view together
' with their child rows, and finally asks the SetMain DAO to delete sets left with no buttons.
' Insert, update and delete take the transaction and connection from the model state, so they run
' inside the caller's database work.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.SetDevice
Imports Unique.CAIRS.Common.Helpers.Switch
Imports Unique.CAIRS.Common.Privileges
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.InMemory
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CoreBase.ActionBase
Imports Unique.CUtil

Public Class SetButton
    Inherits DAOBase

    Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the fixed DAOBase configuration: the action definition, the SetButton schema as the
    ''' source table, the display names for the edit form and the list, and no record lock when
    ''' selecting.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim b As New DAOBaseHelper(New Common.Actions.SetButton(), "SetButton")
        b.SourceSchema = New Common.Schema.SetButton
        b.Displays.InsertUpdate = "SetButton.InsertUpdate"
        b.Displays.List = "SetButton.List"
        b.SkipRecordLockOnSelect = True
        Return b
    End Function

    ''' <summary>
    ''' Only the three keys below get special handling; every other key, including the standard
    ''' actions, falls through to DAOBase.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SetButton.INSERT.BEGIN.Import"
                Do_InsertBeginImport(p_modelState)
            Case "SetButton.DELETE.RemoveInvalidSetButtons"
                Do_RemoveInvalidSetButtons(p_modelState)
            Case "SetButton.LIST.FeatureKeyMapDiscrepancies"
                DoListFeatureKeyMapDiscrepancies(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub


    ''' <summary>
    ''' This will find any features that would be on the same key map but already may not exist on another button
    ''' </summary>
    Private Sub DoListFeatureKeyMapDiscrepancies(ByVal p_modelState As Utilities.ModelState)
        ' Returns Nothing when no set has a key map (or none matched the as-of date). In that case
        ' the method ends early, only a warning is added, and no "DataSet" entry is written.
        Dim theseSets As Common.Helpers.SetDevice.SetMain = DoListFeatureKeyMapDiscrepancies_GetSetRecords(p_modelState)
        Dim totalChanges As Integer = 0
        Dim totalAdded As Integer = 0
        If theseSets Is Nothing Then
            ' Both totals are still zero here, so this path adds the "nothing to report" warning.
            DoListFeatureKeyMapDiscrepancies_ReturnTotalChanges(p_modelState, totalChanges, totalAdded)
            Exit Sub
        End If

        Dim keyMapDiscepancies As New List(Of KeyMapDiscrepancy)
        With theseSets
            For Each x As DataRow In .Table.Rows
                Dim thisSet As Common.Helpers.SetDevice.SetMain.FieldValueClass = theseSets.GetRowValues(x)
                ' A set whose key map has no index rows has nothing to compare, so it produces no
                ' discrepancies.
                Dim thisKeyMapIndex As Common.Helpers.Switch.Feature.KeyMapFeatureIndex = GetFeatureKeyMapFeatures(thisSet.FeatureKeyMapGUID)
                If thisKeyMapIndex Is Nothing Then Continue For
                ' May be Nothing when the set has no buttons with features; then every key map
                ' entry of the set is reported below.
                Dim thisSetButtons As Common.Helpers.SetDevice.SetFeaturesByButton = GetSetButtonsWithFeatures(thisSet.GUID)
                Dim keyIndexes As New List(Of Common.Helpers.Switch.Feature.KeyMapFeatureIndex.FieldValueClass)
                ' The distinct button numbers used by this key map; set buttons outside this list
                ' are ignored in the comparison.
                Dim buttons As New List(Of Short)
                With thisKeyMapIndex
                    For Each y As DataRow In .Table.Rows
                        Dim thisKeyIndex As Common.Helpers.Switch.Feature.KeyMapFeatureIndex.FieldValueClass = thisKeyMapIndex.GetRowValues(y)
                        keyIndexes.Add(thisKeyIndex)
                        If buttons.Contains(thisKeyIndex.ButtonNumber) Then Continue For
                        buttons.Add(thisKeyIndex.ButtonNumber)
                    Next
                End With

                ' An entry is a discrepancy unless the set has the same feature on the same button
                ' number. Example: key map has F on button 3 and G on button 4, so buttons = {3,
                ' 4}. The set has F on 3 and G on 5. F matches on button 3 and the scan stops, so
                ' there is no discrepancy. The row for G on 5 is skipped because 5 is not in the
                ' list, so G on button 4 is reported.
                For Each aKeyIndex As Common.Helpers.Switch.Feature.KeyMapFeatureIndex.FieldValueClass In keyIndexes
                    Dim aftID As Boolean = False
                    If thisSetButtons IsNot Nothing Then
                        With thisSetButtons
                            For Each z As DataRow In .Table.Rows
                                Dim btn As Common.Helpers.SetDevice.SetFeaturesByButton.FieldValueClass = thisSetButtons.GetRowValues(z)
                                If Not buttons.Contains(btn.ButtonNumber) Then Continue For
                                If btn.SwitchFeatureGUID = aKeyIndex.FeatureGUID Then
                                    ' The feature was found, but it only counts if it sits on the
                                    ' expected button. The flag is cleared again for a different
                                    ' button number, and the scan goes on looking for an exact
                                    ' match.
                                    aftID = True
                                    If btn.ButtonNumber = aKeyIndex.ButtonNumber Then
                                        Exit For
                                    Else
                                        aftID = False
                                    End If
                                End If
                            Next
                        End With
                    End If
                    If aftID = False Then
                        Dim ki As New KeyMapDiscrepancy
                        ki.ThisKeyIndex = aKeyIndex
                        ki.ThisSet = thisSet
                        keyMapDiscepancies.Add(ki)
                    End If
                Next
            Next
        End With

        ' The in-memory schema gives the report's column layout: button number, feature name and
        ' port name.
        Dim table As New Schema.InMemory.SetKeyMapDiscrepancy
        Dim dt As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(table, False, False)
        Dim lastPortGUID As Guid
        Dim lastSet As String = String.Empty

        For Each discrepancy As KeyMapDiscrepancy In keyMapDiscepancies
            Dim r As DataRow = dt.NewRow()
            r(table.Fn(Schema.InMemory.SetKeyMapDiscrepancy.Fields.Button_Number, False)) = discrepancy.ThisKeyIndex.ButtonNumber
            Dim thisFeature As String = DoListFeatureKeyMapDiscrepancies_GetFeatureByGUID(discrepancy.ThisKeyIndex.FeatureGUID)
            r(table.Fn(Schema.InMemory.SetKeyMapDiscrepancy.Fields.Feature_Name, False)) = thisFeature
            ' The port name is looked up again only when the port changes between consecutive
            ' discrepancies. Discrepancies from the same set come one after another, so this saves
            ' one query per row.
            If lastPortGUID <> discrepancy.ThisSet.PortGUID Then
                lastPortGUID = discrepancy.ThisSet.PortGUID
                lastSet = DoListFeatureKeyMapDiscrepancies_GetPortByGUID(lastPortGUID)
            End If
            r(table.Fn(Schema.InMemory.SetKeyMapDiscrepancy.Fields.Port_Number, False)) = lastSet
            dt.Rows.Add(r)
        Next

        ' Marks the rows unchanged, so the report table is not seen as pending inserts.
        dt.AcceptChanges()
        Dim myDataSet As New DataSet
        myDataSet.Tables.Add(dt)
        p_modelState.HashTable("DataSet") = myDataSet
    End Sub

    ''' <summary>
    ''' This just take the feature GUID and translates it into a features script name
    ''' </summary>
    Private Function DoListFeatureKeyMapDiscrepancies_GetFeatureByGUID(ByVal featureGuid As Guid) As String
        Dim feat As New Schema.SwitchFeature
        ' Single-value lookup of the feature name for the row whose GUID matches. ObjectToCStr
        ' turns the scalar result into the string shown in the report.
        Return Utilities.StringManip.ObjectToCStr(ExecuteScalarByRecord(feat.TableName, feat.Fn(Schema.SwitchFeature.Fields.Feature_Name, False), featureGuid, "GUID", False))
    End Function

    ''' <summary>
    ''' This just take the port GUID and translates it into a port name
    ''' </summary>
    Private Function DoListFeatureKeyMapDiscrepancies_GetPortByGUID(ByVal portGuid As Guid) As String
        Dim feat As New Schema.PortDetail
        ' Same single-value lookup as the feature name, against the port detail table, returning
        ' the port name.
        Return Utilities.StringManip.ObjectToCStr(ExecuteScalarByRecord(feat.TableName, feat.Fn(Schema.PortDetail.Fields.Port_Name, False), portGuid, "GUID", False))
    End Function

    Private Sub DoListFeatureKeyMapDiscrepancies_ReturnTotalChanges(ByVal p_modelState As Utilities.ModelState, ByVal totalChanges As Integer, ByVal totalAdded As Integer)
        If totalChanges = 0 Then
            AddWarningToModelState(p_modelState, "There was nothing to report on.")
        Else
            AddWarningToModelState(p_modelState, "Repair complete.  Total changes = " & totalChanges.ToString)
        End If
    End Sub

    ''' <summary>
    ''' This will return the basic set information that contains key map information
    ''' </summary>
    Private Function DoListFeatureKeyMapDiscrepancies_GetSetRecords(ByVal p_modelState As Utilities.ModelState) As Common.Helpers.SetDevice.SetMain

        ' The optional cutoff date comes from the model state under the activity-date field name.
        ' If TryDate cannot produce a date, all sets with a key map are read.
        Dim asOfDate As Date? = Nothing
        asOfDate = Utilities.ConvHelper.TryDate(p_modelState.HashTable(Schema.UserActivityLog.Fields.Activity_Date.ToString))

        Dim setMainSchema As New Schema.SetMain
        Dim activityLog As New Schema.UserActivityLog
        Dim userActivityLogRelatedGUID As New Schema.UserActivityLogRelatedGUID

        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim commandBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        With commandBuilder
            .AddRawSQLText("SELECT ")
            ' With the activity-log joins, one set can match several log rows, so DISTINCT keeps
            ' each set once.
            If asOfDate.HasValue Then .AddRawSQLText(" DISTINCT ")
            .AddRawSQLText(setMainSchema.Fn(Schema.SetMain.Fields.Siteguid, True))
            .AddCommaToSQLText()
            .AddRawSQLText(setMainSchema.Fn(Schema.SetMain.Fields.FeatureKeyMapGUID, False))
            .AddCommaToSQLText()
            .AddRawSQLText(setMainSchema.Fn(Schema.SetMain.Fields.GUID, True))
            .AddRawSQLText(" FROM ")
            If asOfDate.HasValue Then
                ' Siteguid of the set is joined to the related GUID of activity-log links, and
                ' those links are joined to the log rows, so only sets with logged activity take
                ' part.
                .AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(setMainSchema.TableName, setMainSchema.Fn(Schema.SetMain.Fields.Siteguid, False), userActivityLogRelatedGUID.TableName, userActivityLogRelatedGUID.Fn(Schema.UserActivityLogRelatedGUID.Fields.RelatedGUID, False), True, Nothing, False))
                .AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(userActivityLogRelatedGUID.TableName, userActivityLogRelatedGUID.Fn(Schema.UserActivityLogRelatedGUID.Fields.LogGUID, False), activityLog.TableName, activityLog.Fn(Schema.UserActivityLog.Fields.GUID, False), False, Nothing, False))
            Else
                .AddRawSQLText(setMainSchema.TableName)
            End If
            .AddWhereClause()
            ' Sets without a key map are excluded in both forms of the query.
            .AddSQLExpression(setMainSchema.Fn(Schema.SetMain.Fields.FeatureKeyMapGUID, False), " IS NOT ", DBNull.Value, DbType.Guid)
            If asOfDate.HasValue Then
                .AddAndClause()
                ' Keeps only sets whose related activity happened on or after the as-of date.
                .AddSQLExpression(activityLog.Fn(Schema.UserActivityLog.Fields.Activity_Date, False), ">=", asOfDate.Value, DbType.Date)
            End If
        End With
        Dim dt As DataTable = dbHelper.FillDataTable(commandBuilder.BuildDbCommand(True), setMainSchema.TableName, False, False)
        ' An empty result becomes Nothing, which the caller treats as nothing to report.
        If Utilities.ADOMod.IsDataTableWithRows(dt) = False Then Return Nothing
        Dim theseSets As New Common.Helpers.SetDevice.SetMain(setMainSchema, dt)
        Return theseSets

    End Function

    Private Function GetFeatureKeyMapFeatures(ByVal keyMapGuid As Guid) As Common.Helpers.Switch.Feature.KeyMapFeatureIndex
        Dim featIndexSchema As New Schema.FeatureKeyMapFeatIndex
        ' Matches every feature index row that belongs to the given key map.
        Dim item As New Utilities.Search.Item(featIndexSchema.Fn(Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID, False), "=", keyMapGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(featIndexSchema.TableName, item, False, Nothing, 0, "*", Nothing, False)
        If Utilities.ADOMod.IsDataTableWithRows(dt) = False Then Return Nothing
        Return New Common.Helpers.Switch.Feature.KeyMapFeatureIndex(featIndexSchema, dt)
    End Function

    Private Function GetSetButtonsWithFeatures(ByVal setMainGuid As Guid) As Common.Helpers.SetDevice.SetFeaturesByButton
        Dim buttonViewSchema As New Schema.View.SetFeaturesByButton
        Dim item As New Utilities.Search.Item(buttonViewSchema.Fn(Schema.View.SetFeaturesByButton.Fields.SetMainGUID, False), "=", setMainGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        ' Reads from the view rather than a table. It returns each button of the given set with
        ' its feature, and Nothing when there are none.
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(buttonViewSchema.ViewName, item, False, Nothing, 0, "*", Nothing, False)
        If Utilities.ADOMod.IsDataTableWithRows(dt) = False Then Return Nothing
        Return New Common.Helpers.SetDevice.SetFeaturesByButton(buttonViewSchema, dt)
    End Function

    Private Sub Do_InsertBeginImport(ByVal p_modelState As Utilities.ModelState)
        ' The display name stays changed on this instance's settings after the call, so later
        ' insert-begin actions of the same object also use the import display.
        m_settings.Displays.InsertUpdate = "SetButton.InsertUpdate.Import"
        MyBase.DoInsertBegin(p_modelState)
    End Sub


    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
        ' Taking the caller's transaction and connection makes the insert part of the same unit of
        ' work as the rest of the request.
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        MyBase.DoInsert(p_modelState)
    End Sub

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        Dim ds As DataSet = p_ModelState.HashTable("DataSet")
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Transaction = p_ModelState.HashTable("DBTransaction")
        Connection = p_ModelState.HashTable("DBConnection")

        ' Expects the posted DataSet to contain a table named "SetButton" holding the rows being
        ' deleted.
        Dim dtButtons As DataTable = ds.Tables("SetButton")
        With dtButtons
            For Each dr As DataRow In .Rows
                ' The Original version is read because rows marked for deletion no longer expose a
                ' Current version.
                Dim buttonGUID As Guid = CType(dr.Item(Schema.SetButton.Fields.GUID.ToString, DataRowVersion.Original), Guid)
                ' Billed assignment records for each button are removed inside the same
                ' transaction before the base class deletes the button rows.
                DoDeleteAssignmentRecord_BilledAssignment(buttonGUID, dbHelper, Transaction)
            Next
        End With

        MyBase.DoDelete(p_ModelState)
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        Dim DisBuilder As New DisplayBuilderHelper
        ' The GUID in the model state is matched against the SetGUID field, so the display is
        ' filled with the buttons of one set, limited by the user's privileges.
        Dim ds As DataSet = _
            DisBuilder.BuildDisplayDataByUserPrivileges("SetButton.InsertUpdate", _
                        m_UserPrivs, _
                        CType(p_modelState.HashTable("GUID"), Global.System.Guid), _
                        Schema.SetButton.Fields.SetGUID.ToString, _
                        Nothing, Nothing, Nothing)

        p_modelState.HashTable.Add("DataSet", ds)

    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        Transaction = p_modelState.HashTable("DBTransaction")
        Connection = p_modelState.HashTable("DBConnection")
        ' The update runs inside the caller's transaction and connection, set just above.
        DoUpdate_UpdateData(p_modelState, True)
    End Sub


    ''' <summary>
    ''' Order matters: unreferenced buttons are removed first, and only then are out-of-range
    ''' buttons and the sets left with no buttons removed.
    ''' </summary>
    Private Sub Do_RemoveInvalidSetButtons(ByVal p_modelState As Utilities.ModelState)

        'Remove set buttons that are not connected to anything
        DeleteAnyUnreferencedButtons()

        'Remove set buttons that are outside of the device range
        DeleteOutOfRangeNumbers()
    End Sub

    ''' <summary>
    ''' Delete set buttons that are not connected to directory numbers, call pickup groups, intercom groups, AND features
    ''' </summary>
    Private Sub DeleteAnyUnreferencedButtons()
        ' A button survives only if at least one of these four tables points at it.
        Dim table As New Schema.SetButton
        Dim directoryNumber As New Schema.DirectoryLine
        Dim callPickUpGroupMember As New Schema.CallPickUpGroupMember
        Dim intercomGroupMember As New Schema.IntercomGroupMember
        Dim setButtonFeatures As New Schema.SetButtonFeatures

        Dim h As New DAOHelper(Nothing, Nothing, Nothing)

        With New DAOHelper.DAOCommandBuilder(h)
            ' The outer DELETE takes its GUID list from a subquery. The subquery left-joins all
            ' four referencing tables and keeps buttons where every join found nothing.
            .AddRawSQLText($"DELETE FROM {table.TableName} WHERE GUID IN (")
            .AddRawSQLText($"SELECT DISTINCT {table.Fn(Schema.SetButton.Fields.GUID, True)} FROM {table.TableName}")
            .AddRawSQLText($" LEFT OUTER JOIN {directoryNumber.TableName} ON {table.Fn(Schema.SetButton.Fields.GUID, True)}")
            .AddRawSQLText($" = {directoryNumber.Fn(Schema.DirectoryLine.Fields.SetButtonGUID, True)} LEFT OUTER JOIN ")

            .AddRawSQLText($"{callPickUpGroupMember.TableName} ON {table.Fn(Schema.SetButton.Fields.GUID, True)} = ")
            .AddRawSQLText($"{callPickUpGroupMember.Fn(Schema.CallPickUpGroupMember.Fields.SetButtonGUID, True)} LEFT OUTER JOIN {intercomGroupMember.TableName}")
            .AddRawSQLText($" ON {table.Fn(Schema.SetButton.Fields.GUID, True)} = {intercomGroupMember.Fn(Schema.IntercomGroupMember.Fields.SetbuttonGUID, True)}")
            .AddRawSQLText($" LEFT OUTER JOIN {setButtonFeatures.TableName} ON {table.Fn(Schema.SetButton.Fields.GUID, True)} = ")
            .AddRawSQLText($"{setButtonFeatures.Fn(Schema.SetButtonFeatures.Fields.SetButtonGUID, True)} WHERE ")
            .AddRawSQLText($"{directoryNumber.Fn(Schema.DirectoryLine.Fields.SetButtonGUID, True)} IS NULL AND ")
            .AddRawSQLText($"{callPickUpGroupMember.Fn(Schema.CallPickUpGroupMember.Fields.SetButtonGUID, True)} IS NULL AND ")
            .AddRawSQLText($"{intercomGroupMember.Fn(Schema.IntercomGroupMember.Fields.SetbuttonGUID, True)} IS NULL AND ")
            .AddRawSQLText($"{setButtonFeatures.Fn(Schema.SetButtonFeatures.Fields.SetButtonGUID, True)} IS NULL)")

            Dim cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
            Try
                h.DB.ExecuteNonQuery(cmd)
            Catch ex As Exception
                ' Any database error is wrapped with a message naming this step; the original
                ' error is kept as the inner exception.
                Throw New Global.System.Exception("Unable to delete unreferenced buttons.", ex)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Child rows in the directory line, call pickup member, intercom member and button feature
    ''' tables are deleted before the buttons they point to. Each statement reads the out-of-range
    ''' view again, and the buttons themselves go last.
    ''' </summary>
    Private Sub DeleteOutOfRangeNumbers()
        Dim table As New Schema.SetButton
        Dim setDeviceSchema As New Schema.SetMain
        Dim outOfRangeView As New Schema.View.OutOfRangeButtons
        Dim directoryNumber As New Schema.DirectoryLine
        Dim intercomGroupMember As New Schema.IntercomGroupMember
        Dim callPickUpGroupMember As New Schema.CallPickUpGroupMember
        Dim setButtonFeatures As New Schema.SetButtonFeatures

        Dim h As New DAOHelper(Nothing, Nothing, Nothing)
        With New DAOHelper.DAOCommandBuilder(h)
            .AddRawSQLText($"DELETE FROM {directoryNumber.TableName} WHERE {directoryNumber.Fn(Schema.DirectoryLine.Fields.SetButtonGUID, False)}")
            .AddRawSQLText($" IN (SELECT {outOfRangeView.Fn(Schema.View.OutOfRangeButtons.Fields.SetButtonGUID, False)} FROM {outOfRangeView.ViewName})")
            Dim cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
            Try
                h.DB.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New Exception("Unable to delete numbers associated to out of range buttons", ex)
            End Try
        End With

        With New DAOHelper.DAOCommandBuilder(h)
            .AddRawSQLText($"DELETE FROM {callPickUpGroupMember.TableName} WHERE {callPickUpGroupMember.Fn(Schema.CallPickUpGroupMember.Fields.SetButtonGUID, False)}")
            .AddRawSQLText($" IN (SELECT {outOfRangeView.Fn(Schema.View.OutOfRangeButtons.Fields.SetButtonGUID, False)} FROM {outOfRangeView.ViewName})")
            Dim cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
            Try
                h.DB.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New Exception("Unable to delete call pickup members associated to out of range buttons", ex)
            End Try
        End With

        With New DAOHelper.DAOCommandBuilder(h)
            .AddRawSQLText($"DELETE FROM {intercomGroupMember.TableName} WHERE {intercomGroupMember.Fn(Schema.IntercomGroupMember.Fields.SetbuttonGUID, False)}")
            .AddRawSQLText($" IN (SELECT {outOfRangeView.Fn(Schema.View.OutOfRangeButtons.Fields.SetButtonGUID, False)} FROM {outOfRangeView.ViewName})")
            Dim cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
            Try
                h.DB.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New Exception("Unable to delete intercom members associated to out of range buttons", ex)
            End Try
        End With

        With New DAOHelper.DAOCommandBuilder(h)
            .AddRawSQLText($"DELETE FROM {setButtonFeatures.TableName} WHERE {setButtonFeatures.Fn(Schema.SetButtonFeatures.Fields.SetButtonGUID, False)}")
            .AddRawSQLText($" IN (SELECT {outOfRangeView.Fn(Schema.View.OutOfRangeButtons.Fields.SetButtonGUID, False)} FROM {outOfRangeView.ViewName})")
            Dim cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
            Try
                h.DB.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New Exception("Unable to delete features associated to out of range buttons", ex)
            End Try
        End With

        With New DAOHelper.DAOCommandBuilder(h)
            .AddRawSQLText($"DELETE FROM {table.TableName} WHERE {table.Fn(Schema.SetButton.Fields.GUID, False)}")
            .AddRawSQLText($" IN (SELECT {outOfRangeView.Fn(Schema.View.OutOfRangeButtons.Fields.SetButtonGUID, False)} FROM {outOfRangeView.ViewName})")
            Dim cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
            Try
                h.DB.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New Exception("Unable to delete out of range buttons", ex)
            End Try
        End With

        With New DAOHelper.DAOCommandBuilder(h)
            ' After the buttons are gone, this finds sets whose Siteguid no longer appears as the
            ' SetGUID of any button.
            .AddRawSQLText($"SELECT {setDeviceSchema.Fn(Schema.SetMain.Fields.Siteguid, False)} FROM {setDeviceSchema.TableName} WHERE {setDeviceSchema.Fn(Schema.SetMain.Fields.Siteguid, False)}")
            .AddRawSQLText($" NOT IN (SELECT {table.Fn(Schema.SetButton.Fields.SetGUID, False)} FROM {table.TableName})")
            Dim cmd As System.Data.Common.DbCommand = .BuildDbCommand(True)
            Try
                ' Each empty set is deleted through the SetMain DAO with the current user's
                ' privileges, not by direct SQL, so that DAO's own delete handling runs.
                Dim daoSetMain As New SetMain
                Using rdr As IDataReader = h.DB.ExecuteReader(cmd)
                    While rdr.Read
                        Dim setGuid As Guid = rdr.GetGuid(0)
                        Dim deleteState As New Utilities.ModelState("SetManagement.DELETE")
                        deleteState.HashTable("GUID") = setGuid
                        daoSetMain.ProcessRequest(deleteState, m_UserPrivs)
                    End While
                End Using
            Catch ex As Exception
                Throw New Exception("Unable to delete sets without any buttons", ex)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Pairs a set row with a key map entry for which no matching feature was found on the expected
    ''' button; used only to build the report rows.
    ''' </summary>
    Private Class KeyMapDiscrepancy
        Public ThisSet As Common.Helpers.SetDevice.SetMain.FieldValueClass
        Public ThisKeyIndex As Common.Helpers.Switch.Feature.KeyMapFeatureIndex.FieldValueClass
    End Class
End Class
