' Reads and maintains the system-settings table. Its rows are identified by setting name plus
' category, and single values can be looked up by setting name alone. Requests come in through
' ManageCustomActionKey, DoSelect and DoUpdate, each of which handles its own cases and passes
' everything else to the base class. Inputs and results travel in the model state's HashTable
' under keys such as "DataSet", "ReturnValue", the setting-name field and the category field.
' DoUpdate may start a repair or conversion routine after the base update has been written. A
' nested disposable helper owns three prebuilt parameterized DELETE commands, and the cleanup
' action reuses them while walking hard-coded lists of menu keys, action keys and setting names.
Option Strict On

Imports System.Data.Common
Imports System.Data.OracleClient
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.CoreBusiness
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports System.Linq
Imports System.Data.SqlClient
Imports Unique.CoreBase

''' <summary>
''' Data-access class for settings rows; most row-level operations here match a row on both
''' Setting_Name and Category, never on name alone, except the shared lookups and the cleanup
''' deletes.
''' </summary>
Public Class SystemSettings
    Inherits Unique.CAIRS.DAO.DAOBase

    ''' <summary>
    ''' Each instance builds a fresh helper through the shared Settings function before the base
    ''' constructor runs, so no helper state is shared between instances.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Shared because it is called in the MyBase.New argument, before the instance exists; the
    ''' display names set here are the same literals that Do_List and Do_InsertBegin pass directly.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim settingsHelper As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SystemSettings, "SystemSettings")
        settingsHelper.PrimarySortField = Unique.CAIRS.Common.Schema.SystemSettings.Fields.Category.ToString
        settingsHelper.SourceSchema = New Unique.CAIRS.Common.Schema.SystemSettings
        settingsHelper.Displays.InsertUpdate = "SystemSettings.InsertUpdate"
        settingsHelper.Displays.List = "SystemSettings.List"
        Return settingsHelper
    End Function

    ''' <summary>
    ''' Routes the two action keys handled here; any other key, including differently cased variants
    ''' of these, falls through to the base implementation unchanged.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SystemSettings.UPDATE.EmailTestSend"
                Do_EmailTest(p_modelState)
            Case "SystemSettings.CleanupUnusedRecords"
                Do_CleanupUnusedRecords(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Handles a select only when the request carries a setting name; otherwise the base select
    ''' runs with whatever keys the request has.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)

        Dim ss As New Unique.CAIRS.Common.Schema.SystemSettings
        Dim Name_field As String = ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Name)

        Dim Value_field As String = ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Category)

        ' Callers that supply the name must also supply the category value, because a missing
        ' category reaches ToString on Nothing and throws.
        If p_modelState.HashTable.ContainsKey(Name_field) Then
            Dim Name As String = CType(p_modelState.HashTable(Name_field), String).ToString()
            Dim value As String = CType(p_modelState.HashTable(Value_field), String).ToString()

            Dim DBuilder As New DisplayBuilderHelper
            Dim Name_Field_Local As String = ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Name)
            Dim Value_Field_Local As String = ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Category)
            Dim search As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
            search.AddItemToSearch(New Unique.Utilities.Search.Item(Name_Field_Local, "=", Name, DbType.String))
            search.AddItemToSearch(New Unique.Utilities.Search.Item(Value_Field_Local, "=", value, DbType.String))
            ' Searches the InsertUpdate display with an AND of name equality and category
            ' equality. For example, name "X" in category "Y" returns only the row matching both,
            ' filtered by the current user's privileges and the list ordering.
            Dim ds As DataSet = DBuilder.BuildDisplayDataByUserPrivileges(m_settings.Displays.InsertUpdate,
                                                                          m_UserPrivs, search,
                                                                          Me.DoList_OrderByClause())

            ' Indexer assignment overwrites any earlier "DataSet" entry, unlike the Add calls used
            ' elsewhere, which throw if the key already exists.
            p_modelState.HashTable("DataSet") = ds
        Else
            MyBase.DoSelect(p_modelState)
        End If

    End Sub

    ''' <summary>
    ''' The billing-menu flag is captured before the base update writes the new value, so the later
    ''' check can see whether this update changed it.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        Dim dynamicBills As Boolean = False
        Dim vHelper As Common.SysSettings.ValueHelper.OfficialBillingSystem = New Common.SysSettings.ValueHelper.OfficialBillingSystem
        If (vHelper.ShowDynamicMenus()) Then dynamicBills = True
        ' Follow-up work runs only after the base update has completed, so the routines below read
        ' the newly saved setting.
        MyBase.DoUpdate(p_modelState)
        ' Read by the literal key "Setting_Name"; a missing key gives Nothing, which matches none
        ' of the cases, so nothing extra runs.
        Dim SystemSettingsName As String = CStr(p_modelState.HashTable("Setting_Name"))
        Select Case SystemSettingsName
            ' Either reset-balance setting reruns the billed-history repair whenever it is saved,
            ' whatever value was chosen.
            Case "Reset Official Bill Balance Every Bill", "Reset Official Bill Balance Every Fiscal Year"
                'doesn't matter if this field is changed within the CAIRS application, if it is changed, this should work correctly regardless
                Dim da As IDAOManager = DAOFactory.CreateGeneralDAOManager
                Dim conversion As New Unique.CAIRS.Common.Helpers.DAOCore.Repair.Billing.AddPreviousStatementBalanceToBilledHistory(da)
                conversion.RunRepair()
            Case "UseTollTicketOption"
                ' Saving the toll-ticket option reapplies the toll-ticket default setup.
                Common.Helpers.DAOCore.Repair.Settings.UpdateSystemDefaultSettings.SetupTollTickets.DoWork()
            Case "Official Billing System"
                ' The conversion runs only on a false-to-true transition. If ShowDynamicMenus was
                ' False before the save and True after, it runs; if it was already True before, it
                ' never runs, even when the setting is saved again.
                If (Not dynamicBills AndAlso vHelper.ShowDynamicMenus) Then
                    Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager()
                    Dim conversionHelper As New Unique.CAIRS.Common.Helpers.DAOCore.Repair.BillableCost.UpdateBillableCostPricingHistory(dao)
                    conversionHelper.RunConversion()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Sends a test message to the address in "EMailAddress" and returns the sender's result string
    ''' as "ReturnValue".
    ''' </summary>
    Private Sub Do_EmailTest(ByVal p_modelstate As Utilities.ModelState)
        ' now construct the email   
        Dim mailer As New EmailSend
        Dim myDestinationAddress As String = CType(p_modelstate.HashTable("EMailAddress"), String)
        mailer.TO_ADDRESS_STRING = myDestinationAddress
        mailer.EMAIL_SUBJECT = "Test email from cairs.net."
        mailer.EMAIL_BODY = "Hello," & vbCrLf & vbCrLf & "This email is to inform you that your cairs.net email settings have been successfully configured."
        Dim strInfo As String
        strInfo = mailer.TestSendingEmail()

        ' Hashtable.Add throws if "ReturnValue" is already present, so the model state must not
        ' carry that key into this action.
        p_modelstate.HashTable.Add("ReturnValue", strInfo)

    End Sub

    ''' <summary>
    ''' Builds the list display for the current user's privileges, ordered by DoList_OrderByClause,
    ''' and stores it under "DataSet".
    ''' </summary>
    Private Sub Do_List(ByVal p_modelState As Utilities.ModelState)
        Dim dBuilder As New DisplayBuilderHelper
        Dim ds_base As DataSet = dBuilder.BuildDisplayDataByUserPrivileges(
               "SystemSettings.List",
               m_UserPrivs,
               DoList_OrderByClause())


        p_modelState.HashTable("DataSet") = ds_base
    End Sub

    ''' <summary>
    ''' Returns an empty schema for the InsertUpdate display, shaped by the user's privileges, so a
    ''' caller can fill in a new row.
    ''' </summary>
    Private Sub Do_InsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim iBuilder As New DisplayBuilderHelper
        Dim ds As DataSet = iBuilder.BuildDisplaySchemaByUserPrivileges(p_modelState, _
                                                                        "SystemSettings.InsertUpdate", _
                                                                        Me.m_UserPrivs, Nothing)

        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Writes every row of the first table in the supplied DataSet back with one UPDATE per row.
    ''' Every column is set, and the row is matched on its own name and category values.
    ''' </summary>
    Private Sub Do_Update(ByVal p_modelState As Utilities.ModelState)

        Dim dBuilder As New DisplayBuilderHelper
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim ss As New Unique.CAIRS.Common.Schema.SystemSettings
        Dim dt As DataTable = ds.Tables(0)
        Dim name_fied As String = ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Name)

        Dim value_fied As String = ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Category)


        Dim dao As New DAOHelper
        Dim updateCommand As DAOHelper.DAOCommandBuilder
        Dim cmd As DbCommand
        Dim result As Boolean = False
        ' Each row gets a new command builder, so parameters from one row's statement never carry
        ' into the next.
        For Each row As DataRow In dt.Rows
            updateCommand = New DAOHelper.DAOCommandBuilder(dao)

            updateCommand.AddRawSQLText("UPDATE ")
            updateCommand.AddRawSQLText(ss.TableName)
            updateCommand.AddRawSQLText(" SET ")

            ' A comma goes before every column except the first. Columns A, B and C yield "SET A =
            ' p1, B = p2, C = p3".
            Dim somethingAdded As Boolean = False
            For Each column As DataColumn In dt.Columns
                If somethingAdded Then
                    updateCommand.AddRawSQLText(",")
                End If
                ' Only String and Date keep their own DbType; any other column type, such as
                ' Boolean or Decimal, is sent as Int32.
                Dim columnDbType As DbType
                If column.DataType Is GetType(String) Then
                    columnDbType = DbType.String
                ElseIf column.DataType Is GetType(Date) Then
                    columnDbType = DbType.Date
                Else
                    columnDbType = DbType.Int32
                End If
                ' The key columns are included in the SET list too, so they are assigned their
                ' current values along with the rest.
                updateCommand.AddSQLExpression(column.ColumnName, "=", row.Item(column.Ordinal), columnDbType)
                somethingAdded = True
            Next

            ' The WHERE values come from the same row, so a row whose name or category was edited
            ' matches nothing and updates nothing.
            updateCommand.AddRawSQLText(" WHERE ")
            updateCommand.AddSQLExpression(name_fied, "=", row.Item(name_fied), DbType.String)
            updateCommand.AddRawSQLText(" AND ")
            updateCommand.AddSQLExpression(value_fied, "=", row.Item(value_fied), DbType.String)
            cmd = updateCommand.BuildDbCommand()

            ' Result becomes True if any single row affected at least one record. With three rows
            ' where only the second matches, the result is True.
            If dao.DB.ExecuteNonQuery(cmd) > 0 Then result = True

        Next

        ' The toll-ticket setup runs after every batch update, whether or not any row changed.
        Common.Helpers.DAOCore.Repair.Settings.UpdateSystemDefaultSettings.SetupTollTickets.DoWork()
        p_modelState.HashTable.Add("ReturnValue", result)
    End Sub

    ''' <summary>
    ''' Delegates the insert to the InsertUpdate display helper and returns its success flag as
    ''' "ReturnValue".
    ''' </summary>
    Private Sub Do_Insert(ByVal p_modelState As Utilities.ModelState)

        Dim dBuilder As New DisplayBuilderHelper
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim result As Boolean = dBuilder.InsertDataForDisplay(ds, "SystemSettings.InsertUpdate")
        p_modelState.HashTable.Add("ReturnValue", result)

    End Sub

    ''' <summary>
    ''' Loads the single row matching the requested name and category into a new DataSet, with its
    ''' source schema, and adds it as "DataSet".
    ''' </summary>
    Private Sub Do_Select(ByVal p_modelState As Utilities.ModelState)

        Dim dao As New DAOHelper
        Dim ss As New Unique.CAIRS.Common.Schema.SystemSettings


        Dim ds As New DataSet


        ' Both keys must be present; a missing value reaches ToString on Nothing and throws.
        Dim Name As String = CType(p_modelState.HashTable(ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Name)), String).ToString()
        Dim value As String = CType(p_modelState.HashTable(ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Category)), String).ToString()

        ' An adapter with a command builder is used so that the loaded DataSet can later be
        ' written back through the same adapter pattern.
        Dim adapter As DbDataAdapter = dao.GetAdapterWithCommandBuilder()
        Dim conn As DbConnection = dao.DB.CreateConnection()

        Dim selectCommand As New DAOHelper.DAOCommandBuilder(dao)

        selectCommand.AddRawSQLText("SELECT * From " & ss.TableName & " ")
        selectCommand.AddRawSQLText("WHERE ")

        selectCommand.AddSQLExpression(ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Name), "=", Name, DbType.String)

        selectCommand.AddRawSQLText(" AND ")

        selectCommand.AddSQLExpression(ss.Fn(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Category), "=", value.ToString(), DbType.String)

        adapter.SelectCommand = selectCommand.BuildDbCommand()
        adapter.SelectCommand.Connection = conn

        ' FillSchema runs before Fill so that the key and column constraints from the table are in
        ' place before the rows are loaded.
        adapter.FillSchema(ds, SchemaType.Source)
        adapter.Fill(ds)
        ' Add throws if "DataSet" is already in the HashTable, so this path expects a model state
        ' without a prior result.
        p_modelState.HashTable.Add("DataSet", ds)

    End Sub

    ''' <summary>
    ''' Returns Nothing both when no row matches the setting name and when the stored value is
    ''' database null.
    ''' </summary>
    Public Shared Function GetAsiUrl() As String

        Dim url = GetSystemSetting("ASI_URL")

        ' ExecuteScalar gives Nothing when the query returns no rows and DBNull when the column is
        ' null; both are mapped to Nothing.
        If url Is Nothing OrElse IsDBNull(url) Then Return Nothing
        Return CStr(url)

    End Function

    Public Shared Function Use_Wopr() As Boolean
        ' CBool of Nothing, when no setting row exists, gives False; a database-null value cannot
        ' be converted and throws.
        Dim b As Boolean = CBool(GetSystemSetting("Use_Wopr"))
        Return b
    End Function

    Public Shared Function GetMaxIdleSMAMinutes() As Integer
        ' Without a matching row, CInt of Nothing gives 0; a database-null value throws instead of
        ' defaulting.
        Return CInt(GetSystemSetting("Max_Idle_Minutes_For_SMA_Session"))
    End Function


    ''' <summary>
    ''' Gets the specified system setting.
    ''' </summary>
    Public Shared Function GetSystemSetting(ByVal settingName As String) As Object

        ' Each lookup creates its own helper, so the shared lookups carry no state between calls.
        Dim dao As New DAOHelper()

        Dim getValueCommand = GetSettingCommand(dao, settingName.ToString)

        ' Only the first column of the first row is returned, so if several rows share the name,
        ' which one wins depends on the database's row order.
        Dim value = dao.DB.ExecuteScalar(getValueCommand)

        Return value

    End Function

    Private Shared Function GetSettingCommand(ByVal daoHelper As DAOHelper, ByVal settingName As String) As DbCommand
        Dim schSettings As New Common.Schema.SystemSettings

        Dim selectCommand As New DAOHelper.DAOCommandBuilder(daoHelper)

        ' Uses the two-argument form of Fn with False for both the selected column and the filter
        ' column.
        selectCommand.AddRawSQLText("SELECT " & schSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Value, False))
        selectCommand.AddRawSQLText(" FROM " & schSettings.TableName)
        selectCommand.AddRawSQLText(" WHERE ")

        selectCommand.AddSQLExpression(schSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name, False), _
                                       "=", _
                                       settingName, _
                                       DbType.String)

        Return selectCommand.BuildDbCommand()

    End Function

    ''' <summary>
    ''' Deletes the rows matching both the requested setting name and category on an explicitly
    ''' opened connection.
    ''' </summary>
    Private Sub Do_Delete(ByVal p_modelState As Utilities.ModelState)
        Dim schSettings As New Unique.CAIRS.Common.Schema.SystemSettings

        ' Unlike the CType pattern elsewhere, ToString is called directly on the HashTable value,
        ' so a missing key throws here too.
        Dim name As String = p_modelState.HashTable(schSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name)).ToString
        Dim value As String = p_modelState.HashTable(schSettings.Fn(Common.Schema.SystemSettings.Fields.Category)).ToString

        Dim dao As New DAOHelper
        Dim adapter As DbDataAdapter
        Dim ds As New DataSet()
        adapter = dao.GetAdapterWithCommandBuilder()
        Dim conn As DbConnection = dao.DB.CreateConnection()

        Dim updateCommand As New DAOHelper.DAOCommandBuilder(dao)
        ' The connection is opened before Try, so if opening fails there is nothing for the
        ' Finally block to close.
        conn.Open()
        Try

        updateCommand.AddRawSQLText("DELETE ")
        updateCommand.AddRawSQLText(" FROM " & schSettings.TableName)
        updateCommand.AddRawSQLText(" WHERE ")
        updateCommand.AddSQLExpression(schSettings.Fn(Common.Schema.SystemSettings.Fields.Setting_Name), "=", name, DbType.String)
        updateCommand.AddRawSQLText(" AND ")
        updateCommand.AddSQLExpression(schSettings.Fn(Common.Schema.SystemSettings.Fields.Category), "=", value, DbType.String)
        ' The adapter only holds the built command; the delete runs immediately through
        ' ExecuteNonQuery rather than through an adapter update.
        adapter.DeleteCommand = updateCommand.BuildDbCommand()
        adapter.DeleteCommand.Connection = conn
        adapter.DeleteCommand.ExecuteNonQuery()
        Finally
            ' Close runs even if building or executing the delete throws, so the connection opened
            ' above is released.
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Runs three cleanup passes in a fixed order: menu associations, then action associations,
    ''' then settings rows. Each delete runs as its own command, so an exception partway through
    ''' leaves the earlier deletes applied.
    ''' </summary>
    Private Sub Do_CleanupUnusedRecords(ByVal p_modelState As Utilities.ModelState)
        ' SQL Delete command to clear up unused records in ProfileMenuAssocs Table
        Try
            Using Cleanup As New CleanupUnusedRecords   ' Using() will dispose the CleanupUnusedRecords object when the using block exits
                Dim menuKeyList As List(Of String) = DeleteListOfMenuKey()  ' Get the list of Menu Keys that will be used to execute Delete Command

                For Each menukey As String In menuKeyList
                    Cleanup.DeleteProfileMenuAssoc.MenuKey = menukey    ' Set MenuKey to current item in list as parameter.
                    Cleanup.DeleteProfileMenuAssoc.DeleteFromTable()    ' Perform deletion
                Next

                Dim actionKeyList As List(Of String) = DeleteListOfActionKey()  ' Get the list of Action Keys that will be used to execute Delete Command

                For Each actionKey As String In actionKeyList
                    Cleanup.DeleteProfileActionAssoc.ActionKey = actionKey  ' Set ActionKey to current item in list as parameter.
                    Cleanup.DeleteProfileActionAssoc.DeleteFromTable()      ' Perform deletion
                Next

                Dim systemSettingList As List(Of String) = DeleteListOfSystemSettings() ' Get a list of the System Settings we want to delete

                For Each setting As String In systemSettingList
                    Cleanup.DeleteSystemSettings.SystemSetting = setting    ' Set the parameter on Command object for the current item we are cleaning up
                    Cleanup.DeleteSystemSettings.DeleteFromTable()      ' Perform deletion from table
                Next
            End Using
        Catch ex As Exception
            ' Any failure is rethrown with the method name prefixed to the message, and the
            ' original exception is kept as the inner exception.
            Throw New Exception("Error in Do_CleanupUnusedRecords, " & ex.Message.ToString, ex)
        End Try
    End Sub

    ' ****************************************************************** '
    ' ************************ Delete List Stuff *********************** '
    ' ****************************************************************** '
    Private Function DeleteListOfMenuKey() As List(Of String)
        ' Holds 15 menu keys; each entry is deleted with an exact equality match, so spelling and
        ' case must match the stored key.
        Dim list As New List(Of String)    ' List of string objects to use for deleting from Menu Tables
        list.Add("Accounts") ' BaseKey = Accounts, ProfileMenuAssoc is not having the correct one
        list.Add("Advanced Vendor Media Import")   ' BaseKey = Vendor Media Import, ProfileMenuAssoc is not having the correct one
        list.Add("Orders-0")   ' Submenu from Orders BaseKey. lowest value is Order-1 and before it they have set null
        list.Add("Orders-1")
        list.Add("Orders-10")
        list.Add("Orders-2")
        list.Add("Orders-3")
        list.Add("Orders-4")
        list.Add("Phone Book")  ' BaseKey = Phone Book, ProfileMenuAssoc is not having the correct one
        list.Add("Troubles-11") ' Submenu from Troubles BaseKey. lowest value is Allocations  - Troubles-1 and before it they have set null
        list.Add("Troubles-5") ' Same as Orders-2 and Orders-4
        list.Add("Troubles-6")
        list.Add("Troubles-7")
        list.Add("Troubles-8")
        list.Add("Troubles-9")

        Return list

    End Function

    Private Function DeleteListOfActionKey() As List(Of String)
        ' Holds 69 action keys, each removed from the action-association table by exact equality.
        Dim list As New List(Of String)    ' List of string objects to use for deleting from Action Tables
        list.Add("BillingCyclePlan.DELETE")
        list.Add("BillingCyclePlan.INSERT")
        list.Add("BillingCyclePlan.SELECT")
        list.Add("Calls.LIST")
        list.Add("ComparisonSummary.DELETE")
        list.Add("ComparisonSummary.INSERT")
        list.Add("ComparisonSummary.LIST")
        list.Add("ComparisonSummary.SELECT")
        list.Add("ComparisonSummary.UPDATE")
        list.Add("Disputable.INSERT")
        list.Add("Disputable.LIST")
        list.Add("Disputable.SELECT")
        list.Add("DisputableRecords.INSERT")
        list.Add("DisputableRecords.LIST")
        list.Add("DisputableRecords.SELECT")
        list.Add("DistributionAccount.DELETE")
        list.Add("DistributionAccount.INSERT")
        list.Add("DistributionAccount.LIST")
        list.Add("DistributionAccount.SELECT")
        list.Add("DistributionAccount.UPDATE")
        list.Add("DistributionTypeOfServiceAssoc.DELETE")
        list.Add("DistributionTypeOfServiceAssoc.INSERT")
        list.Add("DistributionTypeOfServiceAssoc.LIST")
        list.Add("DistributionTypeOfServiceAssoc.SELECT")
        list.Add("DistributionTypeOfServiceAssoc.UPDATE")
        list.Add("MediaImportCallTypeMap.INSERT")
        list.Add("MediaImportCallTypeMap.LIST")
        list.Add("MediaImportHistory.INSERT")
        list.Add("MediaImportHistory.LIST")
        list.Add("MediaImportHistory.SELECT")
        list.Add("MediaImportProject.DELETE")
        list.Add("MediaImportProject.INSERT")
        list.Add("MediaImportProject.LIST")
        list.Add("MediaImportProject.SELECT")
        list.Add("MediaImportProject.UPDATE")
        list.Add("MediaImportTemplate.DELETE")
        list.Add("MediaImportTemplate.INSERT")
        list.Add("MediaImportTemplate.LIST")
        list.Add("MediaImportTemplate.SELECT")
        list.Add("MediaImportTemplate.UPDATE")
        list.Add("MediaImportTemplateColumnMap.INSERT")
        list.Add("MediaImportTemplateColumnMap.LIST")
        list.Add("Mismatch.INSERT")
        list.Add("Mismatch.LIST")
        list.Add("Mismatch.SELECT")
        list.Add("OneTimeImportMissed.INSERT")
        list.Add("OneTimeImportMissed.LIST")
        list.Add("OneTimeImportMissed.SELECT")
        list.Add("PaymentDistribution.DELETE")
        list.Add("PaymentDistribution.INSERT")
        list.Add("PaymentDistribution.LIST")
        list.Add("PaymentDistribution.SELECT")
        list.Add("PaymentDistribution.UPDATE")
        list.Add("Profiles.selectsiteassoc")
        list.Add("Profiles.updatesiteassoc")
        list.Add("ServiceManagerLogging.LIST")
        list.Add("ServiceManagerLogging.SELECT")
        list.Add("ServiceManagerLogging.UPDATE")
        list.Add("Sets.LIST")
        list.Add("Sets.SELECT")
        list.Add("Sets.UPDATE")
        list.Add("SwitchSyncCompResults.DELETE")
        list.Add("SwitchSyncCompResults.INSERT")
        list.Add("SwitchSyncCompResults.LIST")
        list.Add("SwitchSyncCompResults.SELECT")
        list.Add("SwitchSyncCompResults.UPDATE")
        list.Add("SwitchSyncLogFailedRequest.LIST")
        list.Add("SwitchSyncLogReadyForCompare.LIST")
        list.Add("SwitchSyncLogUpdToInProcess.LIST")

        Return list

    End Function

    Private Function DeleteListOfSystemSettings() As List(Of String)
        ' Holds 7 setting names; rows are deleted by name alone, so every category holding one of
        ' these names is removed.
        Dim list As New List(Of String)
        list.Add("First_Official_Billing_Date")
        list.Add("Vendor Media Import")
        list.Add("Software_Update_Service_URL")
        list.Add("Use_Advanced_Media_Import")
        list.Add("Bill Missing Authcode by Extension")
        list.Add("SPVirtualDirectoryPath")
        list.Add("Mission_Funded_is_Reimbursable")

        Return list

    End Function

    ''' <summary>
    ''' Owns one prebuilt command per target table, so each cleanup loop rebinds a parameter instead
    ''' of rebuilding SQL for every key.
    ''' </summary>
    Private Class CleanupUnusedRecords
        Implements IDisposable

        ' Setup Command objects
        Public Sub New()
            ' All three commands, and their helpers, are created as soon as the cleanup object is
            ' constructed, before any list is read.
            m_DeleteProfileMenuAssocCommand = New DeleteProfileMenuAssocCommand
            m_DeleteProfileActionAssocCommand = New DeleteProfileActionAssocCommand
            m_DeleteSystemSettingsCommand = New DeleteSystemSettingsCommand
        End Sub

        ''' <summary>
        ''' Each backing field is set to Nothing on dispose, so its property returns Nothing after
        ''' the Using block ends.
        ''' </summary>
        Private m_DeleteProfileMenuAssocCommand As DeleteProfileMenuAssocCommand
        Public ReadOnly Property DeleteProfileMenuAssoc As DeleteProfileMenuAssocCommand
            Get
                Return m_DeleteProfileMenuAssocCommand
            End Get
        End Property

        Private m_DeleteProfileActionAssocCommand As DeleteProfileActionAssocCommand
        Public ReadOnly Property DeleteProfileActionAssoc As DeleteProfileActionAssocCommand
            Get
                Return m_DeleteProfileActionAssocCommand
            End Get
        End Property

        Private m_DeleteSystemSettingsCommand As DeleteSystemSettingsCommand
        Public ReadOnly Property DeleteSystemSettings As DeleteSystemSettingsCommand
            Get
                Return m_DeleteSystemSettingsCommand
            End Get
        End Property

        ''' <summary>
        ''' Set after the first Dispose call, so later calls skip the release of the commands.
        ''' </summary>
        Private disposedValue As Boolean        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Each command is released only once and then cleared, so a second Dispose, or one
            ' after a partial release, never touches a disposed command.
            If Not Me.disposedValue Then
                If disposing Then
                    If Me.m_DeleteProfileMenuAssocCommand IsNot Nothing Then
                        m_DeleteProfileMenuAssocCommand.Dispose()
                        m_DeleteProfileMenuAssocCommand = Nothing
                    End If
                    If Me.m_DeleteProfileActionAssocCommand IsNot Nothing Then
                        m_DeleteProfileActionAssocCommand.Dispose()
                        m_DeleteProfileActionAssocCommand = Nothing
                    End If
                    If Me.m_DeleteSystemSettingsCommand IsNot Nothing Then
                        m_DeleteSystemSettingsCommand.Dispose()
                        m_DeleteSystemSettingsCommand = Nothing
                    End If
                End If

            End If
            ' Set even when disposing is False, so the release branch can run at most once in any
            ' case.
            Me.disposedValue = True
        End Sub


        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
        End Sub

        ' ****************************************************************** '
        ' ****************** Delete ProfileMenuAssoc Command *************** '
        ' ****************************************************************** '
        Public Class DeleteProfileMenuAssocCommand
            Implements IDisposable

            ''' <summary>
            ''' The command is built once in the constructor and reused; only the value of its first
            ''' parameter changes between executions.
            ''' </summary>
            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schProfileMenuAssociation As Schema.ProfileMenuAssociation

            Public Sub New()
                m_schProfileMenuAssociation = New Schema.ProfileMenuAssociation
                m_daoHelper = New DAOHelper

                Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmd.AddRawSQLText("DELETE FROM " & m_schProfileMenuAssociation.TableName)
                cmd.AddRawSQLText(" WHERE ")

                ' The property accessors below rely on this expression creating the command's only
                ' parameter, at index 0.
                cmd.AddSQLExpression(m_schProfileMenuAssociation.Fn(Schema.ProfileMenuAssociation.Fields.MenuKey, False), _
                                    "=", _
                                    "", _
                                    DbType.String)
                m_dbCmd = cmd.BuildDbCommand()
            End Sub
            ''' <summary>
            ''' Reads and writes Parameters(0) directly, so setting MenuKey between calls retargets
            ''' the same command without rebuilding it.
            ''' </summary>
            Public Property MenuKey As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(value As String)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property
            ''' <summary>
            ''' Executes the delete for whatever key was last assigned; calling it again without a
            ''' new key repeats the same delete.
            ''' </summary>
            Public Sub DeleteFromTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

            ' IDisposable
            Private disposedValue As Boolean = False        ' To detect redundant calls

            ''' <summary>
            ''' Disposes the helper before the command and clears both fields; disposedValue makes
            ''' repeated calls do nothing.
            ''' </summary>
            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Me.m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If Me.m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If

                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
            End Sub

        End Class

        ''' <summary>
        ''' Same single-parameter reuse pattern as the menu command, applied to the
        ''' action-association table, with the parameter bound by ActionKey.
        ''' </summary>
        Public Class DeleteProfileActionAssocCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schProfileActionAssociation As Schema.ProfileActionAssociation

            Public Sub New()
                m_schProfileActionAssociation = New Schema.ProfileActionAssociation
                m_daoHelper = New DAOHelper

                Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmd.AddRawSQLText("DELETE FROM " & m_schProfileActionAssociation.TableName)
                cmd.AddRawSQLText(" WHERE ")

                cmd.AddSQLExpression(m_schProfileActionAssociation.Fn(Schema.ProfileActionAssociation.Fields.ActionKey, False), _
                                    "=", _
                                    "", _
                                    DbType.String)
                m_dbCmd = cmd.BuildDbCommand()
            End Sub
            Public Property ActionKey As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(value As String)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property
            Public Sub DeleteFromTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

            ' IDisposable
            Private disposedValue As Boolean = False        ' To detect redundant calls

            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Me.m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If Me.m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If

                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
            End Sub

        End Class

        ''' <summary>
        ''' Same reuse pattern applied to the settings table; it deletes by setting name only,
        ''' whatever the category.
        ''' </summary>
        Public Class DeleteSystemSettingsCommand
            Implements IDisposable

            Private m_dbCmd As DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSystemSettings As Schema.SystemSettings

            Public Sub New()
                m_schSystemSettings = New Schema.SystemSettings
                m_daoHelper = New DAOHelper

                Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)
                cmd.AddRawSQLText("DELETE FROM " & m_schSystemSettings.TableName)
                cmd.AddRawSQLText(" WHERE ")

                cmd.AddSQLExpression(m_schSystemSettings.Fn(Schema.SystemSettings.Fields.Setting_Name, False), _
                                    "=", _
                                    "", _
                                    DbType.String)
                m_dbCmd = cmd.BuildDbCommand()
            End Sub
            ''' <summary>
            ''' Assigning this replaces the value of the command's only parameter, so the next
            ''' DeleteFromTable removes that setting name.
            ''' </summary>
            Public Property SystemSetting As String
                Get
                    Return DirectCast(m_dbCmd.Parameters(0).Value, String)
                End Get
                Set(value As String)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property
            Public Sub DeleteFromTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub

            ' IDisposable
            Private disposedValue As Boolean = False        ' To detect redundant calls

            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Me.m_daoHelper IsNot Nothing Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If Me.m_dbCmd IsNot Nothing Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If

                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
            End Sub

        End Class

    End Class

End Class
