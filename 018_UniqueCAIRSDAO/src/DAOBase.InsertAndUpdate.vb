' Runs the insert and update steps of the DAO, passing data between steps through
' ModelState.HashTable keys. Insert-begin builds the display schema DataSet for the user's
' privileges and stores it under "DataSet", and can add a new "BilledAssignment_GUID" and rule-set
' metadata. DoInsert writes that DataSet, first through a switch request when Wopr and GoToSwitch
' are in effect. It then adds assignment and work-order related records for each row and stores
' the outcome under "ReturnValue". DoUpdate saves either every change or only modifications, then
' updates the billed assignment and work-order link of each row that is not deleted.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.Utilities
Imports Unique.Lib.Model.Display
Imports Unique.Framework
Imports Unique.CAIRS.Core.Business
Imports Unique.Meta.BaseRule
Imports Unique.Framework.Security

Partial Public Class DAOBase

    ''' <summary>
    ''' LoadSchemaRuleSetMetadata runs last, after the display DataSet has been stored, because it
    ''' takes its table from the model state.
    ''' </summary>
    Protected Overridable Sub DoInsertBegin(p_modelState As ModelState)
        DoInsertBeginBase(p_modelState, Me.m_settings.Displays.InsertUpdate)
        DoInsertBegin_AddAssignmentPropertiesToModelState(p_modelState)
        LoadSchemaRuleSetMetadata(p_modelState)
    End Sub

    Protected Sub DoInsertBeginBase(p_modelState As ModelState, displayKey As String)

        Dim DisplayHelper As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, m_settings)
        Dim dsDisplaySchema As DataSet
        Dim ambSearch As Search.Group = DoAction_GetAmbiguousSearchIfFound(p_modelstate)
        dsDisplaySchema = DisplayHelper.BuildDisplaySchemaByUserPrivileges(p_modelState, displayKey, m_UserPrivs, ambSearch)

        ' The indexer replaces any DataSet already held under this key.
        p_modelState.HashTable("DataSet") = dsDisplaySchema
    End Sub

    Protected Sub LoadSchemaRuleSetMetadata(p_modelState As ModelState)
        ' When rule sets are switched off nothing is added. Otherwise the rules for the model
        ' state table's name are stored under Metadata_RuleSet.
        If Not m_settings.LoadSchemaRuleSet Then Return

        Dim tbl As DataTable = ModelStateUtil.GetDataTableFromModelState(p_ModelState)

        p_ModelState.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules(tbl.TableName)
    End Sub

    Protected Sub DoInsertBegin_AddAssignmentPropertiesToModelState(p_modelState As ModelState)
        ' A new GUID is placed only when a billed assignment schema is configured and that schema
        ' is not limited to deletes.
        If Me.m_settings.BilledAssignmentAssocSchema IsNot Nothing Then
            If m_settings.UseBilledAssignmentSchemaForDeleteOnly Then Exit Sub
            p_modelState.HashTable("BilledAssignment_GUID") = Guid.NewGuid
        End If
    End Sub

    Protected Sub DoInsertBegin_AddRequiredSwitchInformation(p_modelstate As ModelState)
        ' Non-short-circuit And evaluates all three conditions. Switch information is added only
        ' when Wopr is on, a related CAIRS table is set and GoToSwitch is selected.
        If SystemSettings.Use_Wopr And Me.m_settings.RelatedCairsTable <> "" And Me.m_settings.SelectedOption = DAOBaseHelper.Options.GoToSwitch Then
            ' The three keys are checked first, so the unchecked reads that follow find their
            ' values.
            DoInsertBegin_CheckForCorrectSwitchInput(p_modelstate)
            Dim switchGUID As Guid = p_modelstate.HashTable("SwitchGUID")
            Dim switchScriptRowState As Schema.SwitchScriptTableAssoc.DataRowState = p_modelstate.HashTable("SwitchScriptDataRowState")

            Dim dsSwitchRequestData As DataSet = p_modelstate.HashTable("DataSet")

            Dim switchScriptAdapter As New SwitchScript()

            p_modelState.HashTable.Add("Table_Name", m_settings.RelatedCairsTable)

            switchScriptAdapter.AddSwitchInfoToDisplay(dsSwitchRequestData, p_modelState, switchGUID, switchScriptRowState)

        End If

    End Sub

    ''' <summary>
    ''' Keys are checked in order, and the first missing one throws with a message naming it.
    ''' </summary>
    Protected Sub DoInsertBegin_CheckForCorrectSwitchInput(p_modelState As ModelState)
        If p_modelState.HashTable.Contains("SwitchGUID") = False Then Throw New UniqueException("A switch guid using the StateItems.SwitchGUID key is required when writing a request to wopr!")
        If p_modelState.HashTable.Contains("SwitchScriptDataRowState") = False Then Throw New UniqueException("A switch rowState using the StateItems.SwitchScriptDataRowState key is required when writing a request to wopr!")
        If p_modelState.HashTable.Contains("DataSet") = False Then Throw New UniqueException("A display dataset using the Common.StateItems.DataSet key is required when writing a request to wopr!")
    End Sub

    Protected Overridable Sub DoInsert(p_modelState As ModelState)
        Dim DisplayHelper As New DisplayBuilderHelper(p_modelState, m_transaction, m_connection, m_settings)

        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim blnInsert As Boolean
        Dim DisplayKeyForInsert As String = Me.GetAlternateDisplayKeyFromModelState(p_modelState, m_settings.Displays.InsertUpdate)

        'track changes if setting is set in the DAO
        TrackChangesIfNeeded(p_modelState)

        ' Unlike the begin step, this branch does not require RelatedCairsTable. If the switch
        ' request returns False it throws, and nothing is inserted.
        If SystemSettings.Use_Wopr And Me.m_settings.SelectedOption = DAOBase.DAOBaseHelper.Options.GoToSwitch Then
            Dim switchAdapter As New SwitchRequest
            If switchAdapter.ToSwitch(p_modelState, m_UserPrivs) = True Then
                blnInsert = DisplayHelper.InsertDataForDisplay(ds, DisplayKeyForInsert)
            Else
                Throw New UniqueException("An attempt to write a request to wopr for " + m_settings.NameOfData + "  failed.")
            End If
        Else
            blnInsert = DisplayHelper.InsertDataForDisplay(ds, DisplayKeyForInsert)
        End If


        ' Assignment records are added by default and are skipped only when
        ' DoNotAddAssignmentRecord is present and converts to True.
        Dim manageAssignment As Boolean = True
        If p_modelState.HashTable.Contains("DoNotAddAssignmentRecord") Then
            manageAssignment = Not CBool(p_modelState.HashTable("DoNotAddAssignmentRecord"))
        End If

        If manageAssignment Then
            DoInsert_ManageAssignmentGUID(p_modelState, ds)
        End If

        ' Work-order linking runs whether or not assignments were managed. ReturnValue is written
        ' last, so an exception in either helper leaves it unset.
        DoInsert_ManageWorkOrderGUID(p_modelState, ds)
        p_modelState.HashTable("ReturnValue") = blnInsert

    End Sub

    Protected Sub DoInsert_ManageWorkOrderGUID(p_modelState As ModelState, dsDataToAdd As DataSet)

        Dim WorkOrderGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("WorkOrderGUID"))
        ' With no work order or no rows the method returns at once. Each row's GUID becomes the
        ' record linked to the work order.
        If WorkOrderGUID = Guid.Empty Then Exit Sub
        If ADOMod.IsDatasetWithRows(dsDataToAdd) = False Then Exit Sub

        For Each dr As DataRow In dsDataToAdd.Tables(0).Rows
            Dim ParentGuid As Guid = GuidHelper.ObjectToGuid(dr("GUID"))
            Me.DoInsert_ManageWorkOrderGUID(p_modelState, ParentGuid, WorkOrderGUID)
        Next

    End Sub

    ''' <summary>
    ''' Single-record form used by the update path, taking the work order from the model state.
    ''' </summary>
    Protected Sub DoInsert_ManageWorkOrderGUID(p_modelState As ModelState, recordGuid As Guid)
        Dim WorkOrderGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("WorkOrderGUID"))
        DoInsert_ManageWorkOrderGUID(p_modelState, recordGuid, WorkOrderGUID)
    End Sub


    Private Sub DoInsert_ManageWorkOrderGUID(p_modelState As ModelState, recordGuid As Guid, p_WorkOrderGUID As Guid)

        If p_WorkOrderGUID = Guid.Empty Then Exit Sub

        Dim ActionKey As String = p_modelState.ActionKey
        Dim arrActionKey() As String = Split(ActionKey, ".")

        ' The fresh model state reuses the caller's connection and transaction when DBConnection
        ' is present, so the related record is written in the same transaction. Reassigning the
        ' ByVal parameter leaves the caller's model state untouched.
        If p_modelState.HashTable.Contains("DBConnection") Then
            p_modelState = GetFreshModelState(recordGuid, p_WorkOrderGUID, DirectCast(p_modelState.HashTable("DBConnection"), System.Data.Common.DbConnection), DirectCast(p_modelState.HashTable("DBTransaction"), System.Data.Common.DbTransaction))
        Else
            p_modelState = GetFreshModelState(recordGuid, p_WorkOrderGUID)
        End If

        ' The caller's action key is copied onto the fresh state.
        p_modelState.ActionKey = ActionKey

        If Me.CreateWorkOrderRelatedRecord(p_WorkOrderGUID, recordGuid, p_modelState) = False Then
            Throw New Exception("Error adding work order related record")
        End If

        ' The log entry is written only when a component name is configured, and it uses the
        ' original action key.
        If m_settings.ComponentName <> String.Empty Then
            Me.DoWorkOrderLogbyName(ActionKey, p_modelState, p_WorkOrderGUID, m_settings.ComponentName)
        End If

    End Sub
    'This method will create an associated assignment record for a record that was just inserted.
    Protected Overridable Sub DoInsert_ManageAssignmentGUID(p_modelState As ModelState, dsDataToAdd As DataSet)
        ' Returns quietly with no rows or no GUID column. A failure on one row throws, and records
        ' already added for earlier rows stay in place.
        If ADOMod.IsDatasetWithRows(dsDataToAdd) = False Then Exit Sub

        Dim dtDataToAdd As DataTable = dsDataToAdd.Tables(0)


        If dtDataToAdd.Columns.Contains("GUID") = False Then Exit Sub

        For Each dr As DataRow In dtDataToAdd.Rows
            Dim newGuid As Guid = GuidHelper.ObjectToGuid(dr("GUID"))

            If Me.DoAddAssignmentRecord(newGuid, p_modelState) = False Then
                Throw New Exception("Error adding new Assignment Record")
            End If
        Next

    End Sub

    Protected Overridable Sub DoUpdate(p_modelState As ModelState)
        DoUpdate_UpdateData(p_modelState, m_settings.UpdateActionAllowsAllChanges)
    End Sub

    Protected Overridable Sub DoUpdate_UpdateData(p_modelState As ModelState, allowAnyChange As Boolean)

        Dim DisplayHelper As New DisplayBuilderHelper(p_modelState, Me.Transaction, Me.m_connection, m_settings)

        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        Dim DisplayKeyForUpdate As String = Me.GetAlternateDisplayKeyFromModelState(p_modelState, m_settings.Displays.InsertUpdate)

        TrackChangesIfNeeded(p_modelState)


        Dim blnUpdate As Boolean
        ' UpdateActionAllowsAllChanges picks the path: a full save of the display data passing
        ' Unchanged as the row state, or a save of modifications only.
        If allowAnyChange Then
            blnUpdate = DisplayHelper.SaveAllDataForDisplay(ds, DisplayKeyForUpdate, 0, 0, DataRowState.Unchanged)
        Else

            blnUpdate = DisplayHelper.ModifyDataForDisplay(ds, DisplayKeyForUpdate)

        End If

        Dim dt As DataTable = ds.Tables(0)
        Dim boolGUIDAvailable As Boolean = dt.Columns.Contains(m_settings.PrimaryKeyName)
        For Each dr As DataRow In dt.Rows
            ' Deleted rows are skipped because ADO.NET throws when reading a deleted row's current
            ' values. DirectCast needs the primary key to hold a Guid.
            If dr.RowState <> DataRowState.Deleted Then
                If boolGUIDAvailable Then
                    Dim recGUID As Guid = DirectCast(dr(m_settings.PrimaryKeyName), Guid)
                    DoUpdateBilledAssignment(recGUID, p_modelState)
                End If
                If dt.Columns.Contains("GUID") Then Me.DoInsert_ManageWorkOrderGUID(p_modelState, GuidHelper.ObjectToGuid(dr("GUID")))
            End If
        Next

        ' Either branch leaves ReturnValue holding the update result.
        If p_modelState.HashTable.Contains("ReturnValue") Then
            p_modelState.HashTable("ReturnValue") = blnUpdate
        Else
            p_modelState.HashTable.Add("ReturnValue", blnUpdate)
        End If

    End Sub

End Class
