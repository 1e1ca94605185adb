' Data-access classes for billing settings, each built on DAOBase and configured through a shared
' Settings function that is passed to the base constructor. Two classes load per-account and
' per-account-type report read/write flags. On first access they create and save a default row; on
' later loads they fill any null columns with True. BulkAssignedAccountChange adds a custom action
' that queues an account reassignment request only when no earlier request with the same
' parameters is still pending. It then asks a Windows service to run it now, and it relabels the
' charge-type dropdown after listing.
Imports Unique.CAIRS.Common.TypeHelper
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Std
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.DAO.DAOBase
Imports Unique.CAIRS.DAO.DataHelper
Imports Unique.CoreBase.ActionBase
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports System.Data.Common

Public Class BillingAccountExcludeCallTypes
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.BillingAccountExcludeCallTypes

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Runs as the argument to MyBase.New, so the helper is ready before the base class
    ''' initialises. Every new instance also replaces the shared m_actionClass. The parent GUID
    ''' field links each exclusion row to its billing account.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.BillingAccountExcludeCallTypes

        Dim dh As New DAOBaseHelper(m_actionClass, "Billing Account Exclude Call Types") With {
            .SourceSchema = New Common.Schema.BillingAccountExcludeCallTypes,
            .ParentGuidFieldName = Common.Schema.BillingAccountExcludeCallTypes.Fields.BillingAccountGUID.ToString
            }

        dh.Displays.InsertUpdate = "BillingAccountExcludeCallTypes.InsertUpdate"
        ' The list display comes from the same action object stored in m_actionClass, so the
        ' action and the list stay paired.
        dh.Displays.ListClass = m_actionClass.DisplayList

        Return dh
    End Function


End Class

Public Class BillingReportGenerationPreferenceAccount
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.BillingReportGenerationPreferenceAccount

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Only the source schema is configured here; selection and update are overridden below rather
    ''' than driven by display settings.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.BillingReportGenerationPreferenceAccount

        Dim dh As New DAOBaseHelper(m_actionClass, "Billing preferences by account") With {
            .SourceSchema = New Common.Schema.BillingReportGenerationPreferenceAccount
        }

        Return dh
    End Function


    ''' <summary>
    ''' Returns the account's preference row in HashTable("DataSet"). It reads the caller-supplied
    ''' "AccountGUID" and "AccountType", creates and saves a row seeded from the account type's
    ''' system preferences if none exists, and repairs null columns otherwise.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)

        Dim sch As New Unique.CAIRS.Common.Schema.BillingReportGenerationPreferenceAccount

        ' The account type is needed only to find the system-level row whose flags seed a new
        ' account row.
        Dim accountGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("AccountGUID"))
        Dim accountType As Common.Schema.BillingAccount.Account_Type = CByte(p_modelState.HashTable("AccountType"))

        Dim search As New Unique.Utilities.Search.Item(sch.FnAdditional(Common.Schema.BillingReportGenerationPreferenceAccount.AdditionalFields.AccountGUID), "=", accountGUID, DbType.Guid)

        ' Only the first row of this result is ever read or repaired, so one row per account is
        ' assumed.
        Dim dt As DataTable = Me.DoSelectWithoutDisplay(sch.TableName, search, True)

        Dim updateRequired As Boolean = False

        'Get Read Write Preferences set for Account Type
        Dim schSys As New Unique.CAIRS.Common.Schema.BillingReportGenerationPreferenceSystem

        search = New Item(schSys.FnAdditional(Common.Schema.BillingReportGenerationPreferenceSystem.AdditionalFields.AccountType), "=", accountType, DbType.Byte)
        Dim dtSys As DataTable = Me.DoSelectWithoutDisplay(schSys.TableName, search, True)

        'Defaults
        Dim rdAccount As Boolean = True
        Dim wtAccount As Boolean = True
        Dim rdBilling As Boolean = True
        Dim wtBilling As Boolean = True
        Dim rdSummary As Boolean = True
        Dim wtSummary As Boolean = True
        Dim rdItems As Boolean = True
        Dim wtItems As Boolean = True


        ' When a system row exists its values override the defaults. For example, a system row
        ' with WriteBilling False gives a new account row with WriteBilling False and every other
        ' flag True.
        If dtSys.Rows.Count > 0 Then
            rdAccount = IsItDBNull.GetBoolean(dtSys.Rows(0)(schSys.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.ReadAccount)))
            wtAccount = IsItDBNull.GetBoolean(dtSys.Rows(0)(schSys.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.WriteAccount)))
            rdBilling = IsItDBNull.GetBoolean(dtSys.Rows(0)(schSys.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.ReadBilling)))
            wtBilling = IsItDBNull.GetBoolean(dtSys.Rows(0)(schSys.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.WriteBilling)))
            rdSummary = IsItDBNull.GetBoolean(dtSys.Rows(0)(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.ReadSummary))) 'read and write will be same as values in system level will be disabled.
            wtSummary = IsItDBNull.GetBoolean(dtSys.Rows(0)(schSys.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.WriteSummary)))
            rdItems = IsItDBNull.GetBoolean(dtSys.Rows(0)(schSys.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.ReadItems)))
            wtItems = IsItDBNull.GetBoolean(dtSys.Rows(0)(schSys.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.WriteItems)))
        End If


        ' The new row is saved and then accepted, so the table handed to the caller carries no
        ' pending insert.
        If dt.Rows.Count = 0 Then
            Dim dr As DataRow = dt.NewRow
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.GUID)) = Guid.NewGuid  'since its a guid we need to fill a guid
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.ReadAccount)) = rdAccount
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.WriteAccount)) = wtAccount
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.ReadBilling)) = rdBilling
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.WriteBilling)) = wtBilling
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.ReadSummary)) = rdSummary
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.WriteSummary)) = wtSummary
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.ReadItems)) = rdItems
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.WriteItems)) = wtItems
            dr(sch.FnAdditional(Common.Schema.BillingReportGenerationPreferenceAccount.AdditionalFields.AccountGUID)) = accountGUID
            dt.Rows.Add(dr)
            Me.DoUpdateWithoutDisplay(dt)
            dt.AcceptChanges()
        Else
            'update if permissions changed after account change was initialized
            For Each dc As DataColumn In dt.Columns
                If dt.Rows(0)(dc.ColumnName) Is DBNull.Value Then
                    dt.Rows(0)(dc.ColumnName) = True
                    updateRequired = True
                End If
            Next
            If updateRequired Then
                Me.DoUpdateWithoutDisplay(dt)
                dt.AcceptChanges()
            End If
        End If


        Dim ds As New DataSet
        ds.Tables.Add(dt)

        ' These column lookups use the schema's field names, so they must run before the
        ' underscore removal below renames the columns.
        Properties.ColumnVisible(dt.Columns(sch.Fn(Common.Schema.BillingReportGenerationPreferenceAccount.Fields.GUID))) = True
        Properties.ColumnVisible(dt.Columns(sch.FnAdditional(Common.Schema.BillingReportGenerationPreferenceAccount.AdditionalFields.AccountGUID))) = True


        Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)
        ' Callers read the result from this key. Because the table now belongs to this DataSet, it
        ' cannot be added to another one.
        p_modelState.HashTable("DataSet") = ds

    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        ' Saving goes straight to the base method with the table name, bypassing any
        ' display-driven update.
        MyBase.DoUpdateWithoutDisplay(p_modelState, "BillingReportGenerationPreferenceAccount", False, Nothing)
    End Sub


End Class

Public Class BillingReportGenerationPreferenceSystem
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.BillingReportGenerationPreferenceSystem

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.BillingReportGenerationPreferenceSystem

        Dim dh As New DAOBaseHelper(m_actionClass, "Billing Preferences for Account Types") With {
            .SourceSchema = New Common.Schema.BillingReportGenerationPreferenceSystem
        }

        Return dh
    End Function


    ''' <summary>
    ''' Same pattern as the account-level select, keyed only by the caller-supplied "AccountType". A
    ''' missing row is created with every flag True, and null columns in an existing row are set to
    ''' True and saved.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        Dim sch As New Unique.CAIRS.Common.Schema.BillingReportGenerationPreferenceSystem

        Dim accountType As Common.Schema.BillingAccount.Account_Type = CByte(p_modelState.HashTable("AccountType"))

        Dim search As New Unique.Utilities.Search.Item(sch.FnAdditional(Common.Schema.BillingReportGenerationPreferenceSystem.AdditionalFields.AccountType), "=", accountType, DbType.Byte)

        Dim dt As DataTable = Me.DoSelectWithoutDisplay(sch.TableName, search, True)

        Dim updateRequired As Boolean = False

        ' This row is the source that account-level rows copy when they are first created, so its
        ' values decide new accounts' defaults.
        If dt.Rows.Count = 0 Then
            Dim dr As DataRow = dt.NewRow
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.GUID)) = Guid.NewGuid  'since its a guid we need to fill a guid

            'System Level Default Reading/Writing Preferences for different Account types
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.ReadAccount)) = True
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.WriteAccount)) = True
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.ReadBilling)) = True
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.WriteBilling)) = True
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.ReadSummary)) = True
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.WriteSummary)) = True
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.ReadItems)) = True
            dr(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.WriteItems)) = True
            dr(sch.FnAdditional(Common.Schema.BillingReportGenerationPreferenceSystem.AdditionalFields.AccountType)) = accountType
            dt.Rows.Add(dr)
            Me.DoUpdateWithoutDisplay(dt)
            dt.AcceptChanges()
        Else
            'update if permissions changed after system preferences were initialized
            For Each dc As DataColumn In dt.Columns
                If dt.Rows(0)(dc.ColumnName) Is DBNull.Value Then
                    dt.Rows(0)(dc.ColumnName) = True
                    updateRequired = True
                End If
            Next
            If updateRequired Then
                Me.DoUpdateWithoutDisplay(dt)
                dt.AcceptChanges()
            End If
        End If

        Dim ds As New DataSet
        ds.Tables.Add(dt)

        Properties.ColumnVisible(dt.Columns(sch.Fn(Common.Schema.BillingReportGenerationPreferenceSystem.Fields.GUID))) = True
        ' The account type identifies the row, so it is shown but marked read-only.
        Properties.ColumnReadOnly(dt.Columns(sch.FnAdditional(Common.Schema.BillingReportGenerationPreferenceSystem.AdditionalFields.AccountType))) = True

        Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)

        'build drop down for account type
        If dt.Columns.Contains(sch.FnAdditional(Common.Schema.BillingReportGenerationPreferenceSystem.AdditionalFields.AccountType)) Then
            Dim dropDowns As New DropDowns(ds, dt, m_UserPrivs, p_modelState)
            dropDowns.BuildDropDown(String.Empty, sch, Nothing, Nothing, p_modelState, Nothing, False)
        End If

        p_modelState.HashTable("DataSet") = ds

    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoUpdateWithoutDisplay(p_modelState, "BillingReportGenerationPreferenceSystem", False, Nothing)
    End Sub


End Class

Public Class BulkAssignedAccountChange
    Inherits DAOBase

    Private Shared m_actionClass As Common.Actions.BulkAssignedAccountChange

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' The parent GUID field name comes from the action's list display, so the list and the DAO
    ''' agree on which parent key filters rows.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.BulkAssignedAccountChange

        Dim dh As New DAOBaseHelper(m_actionClass, "Bulk Assigned Account Change") With {
            .ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName,
            .SourceSchema = New Common.Schema.View.BulkAssignedAccountChange
        }

        dh.Displays.InsertUpdate = "BulkAssignedAccountChange.InsertUpdate"
        dh.Displays.ListClass = m_actionClass.DisplayList

        Return dh
    End Function

    ''' <summary>
    ''' Only the ReassignRequest action key is handled here; every other key falls back to the base
    ''' handling.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)

        Select Case p_modelState.ActionKey
            Case "BulkAssignedAccountChange.UPDATE.ReassignRequest"
                ReassignRequest(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)

        ' The base list stores the DataSet that ModifyChargeTypeDropDown reads, so it must run
        ' first.
        MyBase.DoList(p_modelState)

        'Modify the ChargeType on the dataset
        ModifyChargeTypeDropDown(p_modelState)
    End Sub

    ''' <summary>
    ''' Uses the search text as the exact reassign-parameter string. A new request is queued only if
    ''' no request with that string exists, or if the latest one is TimedOut, Error or Complete. The
    ''' result is reported in "ReturnValue", and the latest status goes in "StatusCode", which stays
    ''' 0 when no earlier request exists.
    ''' </summary>
    Private Sub ReassignRequest(ByVal p_modelState As Utilities.ModelState)
        Dim reassignParameters As String = CStr(p_modelState.HashTable("SearchController_SearchText"))

        'Set the default return value 
        Dim returnValue As Boolean = False

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim status As Byte

        Dim statusCodeObj As Object
        Using reassignCmd As DbCommand = GetRepriceRequest_RequestParametersCommand(dao, reassignParameters)
            ' ExecuteScalar returns the first column of the first row. Because of the descending
            ' date order, that is the status of the most recent matching request, or Nothing when
            ' none exists.
            statusCodeObj = dao.DB.ExecuteScalar(reassignCmd)
        End Using

        If statusCodeObj Is Nothing Then
            returnValue = True
        Else
            'True if status matches TimeOut, Error, or Complete.
            status = CByte(statusCodeObj)

            Select Case status
                Case Unique.CAIRS.Common.Schema.BilledAssignmentAccountsReassignRequest.Status.TimedOut,
                    Unique.CAIRS.Common.Schema.BilledAssignmentAccountsReassignRequest.Status.Error,
                    Unique.CAIRS.Common.Schema.BilledAssignmentAccountsReassignRequest.Status.Complete
                    returnValue = True
                ' Any other status means a request with the same parameters is still in progress,
                ' so no duplicate is queued.
                Case Else
                    returnValue = False
            End Select

        End If

        If returnValue Then
            'Create a reassign request and add to BilledAssignmentAccountsReassignRequest table
            AddRequestToTable(reassignParameters, p_modelState)

            'runs the reassign process now
            Try
                Dim winService As New WindowService()
                winService.SetServiceRecordToRunProcessNow("Reassign Accounts")
            Catch ex As Exception
                'no need to throw exception, just add a warning that the process didn't get set to run now
                AddWarningToModelState(p_modelState, "Failed to set the Reassign Accounts process to run now.")
            End Try
        End If

        p_modelState.HashTable("ReturnValue") = returnValue
        p_modelState.HashTable("StatusCode") = status

    End Sub

    ''' <summary>
    ''' Builds a query for the Status of requests whose Reassign_Parameters equals the given string,
    ''' newest first. The parameter is bound as a String value rather than concatenated into the SQL
    ''' text.
    ''' </summary>
    Private Function GetRepriceRequest_RequestParametersCommand(ByVal dao As DAOHelper, ByVal reassignParameters As String) As DbCommand
        'Get the status for the latest request with request parameters
        Dim schTab As New Unique.CAIRS.Common.Schema.BilledAssignmentAccountsReassignRequest
        Dim daoCmdBuilder As New DAOHelper.DAOCommandBuilder(dao)

        daoCmdBuilder.AddRawSQLText("SELECT " & schTab.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.Status, True) & " FROM " & "BilledAssignmentAccountsReassignRequest")
        daoCmdBuilder.AddRawSQLText(" WHERE ")
        daoCmdBuilder.AddSQLExpression(schTab.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.Reassign_Parameters), "=", reassignParameters, DbType.String)
        daoCmdBuilder.AddRawSQLText(" ORDER BY " & schTab.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.Date_time, True))
        daoCmdBuilder.AddRawSQLText(" DESC ")

        Return daoCmdBuilder.BuildDbCommand()

    End Function

    ''' <summary>
    ''' Builds one Queued request row from model-state values: charge type, site, subscriber,
    ''' organization, billing account, and the billing start and end dates. It then inserts the row
    ''' through the adapter-based update.
    ''' </summary>
    Private Sub AddRequestToTable(ByVal reassignParameters As String, ByVal p_modelState As Utilities.ModelState)

        Dim chargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType = CByte(p_modelState.HashTable("ChargeType"))
        Dim siteGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("Site_GUID"))
        Dim subscriberGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("SubscriberGUID"))
        Dim orgGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("OrgGUID"))
        Dim billingAccountGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("BillingAccountGUID"))

        Dim billingStartDate As Date = CDate(p_modelState.HashTable("BillingStartDate"))
        Dim billingEndDate As Date = CDate(p_modelState.HashTable("BillingEndDate"))

        Dim schBilledAssignmentAccountsReassignRequest As New Common.Schema.BilledAssignmentAccountsReassignRequest
        ' The blank table supplies the column layout, so the row matches the real table's schema.
        Dim dt As DataTable = GetBilledAssignmentAccountsReassignRequest_Blank()

        Dim dr As DataRow = dt.NewRow

        dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.GUID)) = Guid.NewGuid
        dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.Reassign_Parameters)) = reassignParameters
        dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.Status)) = CType(Unique.CAIRS.Common.Schema.BilledAssignmentAccountsReassignRequest.Status.Queued, Byte)
        dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.NewChargeType)) = chargeType
        dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.NewSiteGUID)) = Utilities.GuidHelper.GuidToDbObject(siteGUID)
        dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.NewSubscriberGUID)) = Utilities.GuidHelper.GuidToDbObject(subscriberGUID)
        dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.NewOrganizationGUID)) = Utilities.GuidHelper.GuidToDbObject(orgGUID)
        dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.NewBillingAccountGUID)) = Utilities.GuidHelper.GuidToDbObject(billingAccountGUID)
        dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.New_Billing_Start_Date)) = billingStartDate
        ' The end date is written only when it differs from the default Date value. Otherwise the
        ' column keeps whatever value the new row started with.
        If billingEndDate <> Nothing Then
            dr(schBilledAssignmentAccountsReassignRequest.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.New_Billing_End_Date)) = billingEndDate
        End If

        dt.Rows.Add(dr)

        UpdateBilledAssignmentAccountsReassignRequest_RequestTable(dt)

    End Sub

    ''' <summary>
    ''' Runs the blank query and returns its first table, which gives a DataTable shaped like
    ''' BilledAssignmentAccountsReassignRequest for building new rows.
    ''' </summary>
    Private Function GetBilledAssignmentAccountsReassignRequest_Blank() As DataTable
        'Get a blank table
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As New DataSet()
        Dim cmd As DbCommand = GetBilledAssignmentAccountsReassignRequest_BlankCommand(dao)

        ds = dao.DB.ExecuteDataSet(cmd)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' The same command serves both as the source of the blank table and as the adapter's select
    ''' command, so the two always describe the same columns.
    ''' </summary>
    Private Function GetBilledAssignmentAccountsReassignRequest_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
        Dim schTab As New Unique.CAIRS.Common.Schema.BilledAssignmentAccountsReassignRequest
        Dim daoCmdBuilder As New DAOHelper.DAOCommandBuilder(doHelper)

        daoCmdBuilder.AddRawSQLText("SELECT * From " & schTab.TableName)
        daoCmdBuilder.AddRawSQLText(" WHERE ")
        daoCmdBuilder.AddSQLExpression(schTab.Fn(Common.Schema.BilledAssignmentAccountsReassignRequest.Fields.GUID), "=", Guid.Empty, DbType.Guid)

        Return daoCmdBuilder.BuildDbCommand()
    End Function

    ''' <summary>
    ''' Inserts the added rows of the given table. The adapter comes from
    ''' GetAdapterWithCommandBuilder, with its select command set to the blank query so the command
    ''' builder can derive the insert from it.
    ''' </summary>
    Private Function UpdateBilledAssignmentAccountsReassignRequest_RequestTable(ByVal dtBilledAssignmentAccountsReassignRequest As DataTable) As Boolean

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim adapter As DbDataAdapter
        Dim dbc As DbConnection = dao.DB.CreateConnection
        Dim selectCommand As DbCommand = GetBilledAssignmentAccountsReassignRequest_BlankCommand(dao)
        Dim returnValue As Integer


        adapter = dao.GetAdapterWithCommandBuilder()

        adapter.SelectCommand = selectCommand
        ' The adapter is given a fresh connection from the database object, not one shared with
        ' the earlier reads.
        adapter.SelectCommand.Connection = dbc
        returnValue = adapter.Update(dtBilledAssignmentAccountsReassignRequest)

        If returnValue >= 0 Then
            Return True
        Else
            Throw New UniqueException("Update failed to table: " & dtBilledAssignmentAccountsReassignRequest.TableName & ". Do not update any similar records, Contact Contoso!")
        End If

    End Function

    ''' <summary>
    ''' Finds the ChargeType dropdown table in the listed DataSet and relabels the first entry whose
    ''' key is 0 as "All Charges". It requires DoList to have stored the DataSet with that dropdown
    ''' table.
    ''' </summary>
    Private Sub ModifyChargeTypeDropDown(ByVal p_modelState As ModelState)

        Dim dropDownName As String = Common.Display.Properties.DropDownTableName(Common.Schema.BilledAssignmentAccounts.Fields.ChargeType.ToString)
        Dim dt As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(dropDownName)
        Dim sch As New Common.Schema.Utility.DropdownTableStandard(dropDownName, GetType(Byte))
        Dim value As Nullable(Of Byte)

        For Each row As DataRow In dt.Rows

            ' Keys that do not convert to a byte are skipped rather than causing an error.
            value = ConvHelper.TryByte(row(sch.FnValueKey))

            If Not value.HasValue Then
                Continue For
            Else
                If value.Value = 0 Then
                    row(sch.FnDataValue) = "All Charges"
                    ' Only the first entry with key 0 is relabelled, because the loop stops there.
                    Exit For
                End If
            End If
        Next

        ' Accepting changes keeps the label edit from appearing as a pending modification in the
        ' returned DataSet.
        dt.AcceptChanges()

    End Sub

End Class
