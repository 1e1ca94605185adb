' Data access for billing customer codes, extending DAOBase with custom action keys, close-date
' cascading and billed-assignment linking. ManageCustomActionKey sends each key to one of several
' places: a DoList call with its own display class, the associate or unassign handlers, or the
' account sync process. Any other key falls back to the base class. An update that newly sets a
' close date first ends the open billed-assignment and account associations of that customer code,
' and only then lets the base class save. Associating and unassigning read the added or deleted
' rows of the submitted DataSet and rewrite each billed assignment's customer code GUID through
' the nested UpdateCustomerCodeCommand.
Option Strict On
Option Explicit On


Imports Unique.DTO
Imports Unique.CoreBase

Public Class BillingCustomerCode
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared m_actionClass As Common.Actions.BillingCustomerCode

    ''' <summary>
    ''' Besides the usual schema and displays, registers the billed-assignment association schema
    ''' and uses the customer code field as the primary name for that association.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.BillingCustomerCode
        Dim objReturn As New DAOBaseHelper(CType(m_actionClass, CoreBase.ActionBase.IActionClass), "Customer Code")

        Dim schema = New CAIRS.Common.Schema.BillingCustomerCode
        objReturn.SourceSchema = schema


        objReturn.Displays.InsertUpdate = "BillingCustomerCode.InsertUpdate"

        objReturn.Displays.ListClass = New Common.Display.Keys.BillingCustomerCode.DisplayList

        Dim s2 = New Common.Schema.BilledAssignmentCustomerCodeAssoc()
        objReturn.BilledAssignmentAssocSchema = s2
        objReturn.BilledAssignmentPrimaryNameField = schema.Fn(CAIRS.Common.Schema.BillingCustomerCode.Fields.Customer_Code, False)
        Return objReturn
    End Function

    ''' <summary>
    ''' Keys are matched by plain string equality. Three come from the shared action class and the
    ''' rest are literals; any unmatched key goes to the base handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Dim str As String = p_modelState.ActionKey
        If str = "BillingCustomerCode.LIST.BilledAssignment" Then
            ListUnassignedBilledAssignment(p_modelState)
        ElseIf str = "BillingCustomerCode.LIST.CustomerBilledAssignmentSearch" Then
            ListCustomerBilledAssignmentSearch(p_modelState)
        ElseIf str = m_actionClass.AssociateBilledAssignmentKey Then
            AssociateBilledAssignment(p_modelState)
        ElseIf str = m_actionClass.UnassignBilledAssignmentKey Then
            UnassignBilledAssignment(p_modelState)
        ElseIf str = m_actionClass.SyncAccountsKey Then
            SyncAccounts(p_modelState)
        ElseIf str = "BillingCustomerCode.LIST.AccountHistory" Then
            ListAccountHistory(p_modelState)
        ElseIf str = "BillingCustomerCode.LIST.ActiveAccounts" Then
            ListActiveAccounts(p_modelState)
        ElseIf str = "BillingCustomerCode.LIST.AccountHistoryEnhanced" Then
            ListAccountHistoryEnhanced(p_modelState)
        ElseIf str = "BillingCustomerCode.LIST.ListAccountFundingInfoEnhanced" Then
            ListAccountFundingInfoEnhanced(p_modelState)
        ElseIf str = "BillingCustomerCode.LIST.ListAccountFundingInfoEnhancedByCustomerCode" Then
            ListAccountFundingInfoEnhancedByCustomerCode(p_modelState)
        ElseIf str = "BillingCustomerCode.LIST.AccountOrgEnhanced" Then
            ListAccountOrgEnhanced(p_modelState)
        ElseIf str = "BillingCustomerCode.LIST.BillingSummary" Then
            DoListBillingSummary(p_modelState)
        ElseIf str = "BillingCustomerCode.LIST.TCORelationship" Then
            DoListTCORelationship(p_modelState)
        Else
            MyBase.ManageCustomActionKey(p_modelState)
        End If

    End Sub



    ''' <summary>
    ''' Runs before the base update so the cascade can compare the row's Original and Current close
    ''' date versions.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        DoUpdate_ManageCloseDate(p_modelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

    Private Sub DoUpdate_ManageCloseDate(p_modelState As Utilities.ModelState)
        Dim ds = DirectCast(p_modelState.HashTable.Item("DataSet"), DataSet)
        ' A null or empty DataSet skips the cascade, and only the first row of the first table is
        ' examined.
        If Not Utilities.ADOMod.IsDatasetWithRows(ds) Then Return
        Dim schemaName As New DTO.Table.BillingCustomerCode.SchemaName()
        Dim row = ds.Tables(0).Rows(0)
        Dim closeDateOriginal = Utilities.ConvHelper.TryDate(row(schemaName.FnCloseDate(False), DataRowVersion.Original))
        Dim closeDateCurrent = Utilities.ConvHelper.TryDate(row(schemaName.FnCloseDate(False), DataRowVersion.Current))

        ' Only a change from no close date to a date triggers the cascade. Changing an existing
        ' close date or clearing it does nothing here.
        If (Not closeDateCurrent Is Nothing) AndAlso (closeDateOriginal Is Nothing) Then

            ' The customer code's own GUID keys both association queries below.
            Dim customerCodeGUID = Utilities.GuidHelper.ObjectToGuid(row(schemaName.FnGUID(False)))

            DoUpdate_ManageCloseDate_UpdateRelatedRecords(customerCodeGUID, CType(closeDateCurrent, Date))
        End If
    End Sub

    ''' <summary>
    ''' Both association lists are loaded by the CustomerCodeGUID field and updated through
    ''' StandardUpdate commands on one connection manager, billed assignments first and then
    ''' accounts. Only items that pass the end-date test are written.
    ''' </summary>
    Private Sub DoUpdate_ManageCloseDate_UpdateRelatedRecords(customerCodeGuid As Guid, closeDate As Date)

        Dim fieldGuid As String
        Dim list As List(Of DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)
        Dim listAccounts As List(Of Table.CustomerCodeAccountAssoc.DTOBasic)

        Using connectionBehaviorExecute As Unique.CoreBase.Root.DAOCore.IConnectionManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralConnectionManager(Root.DAOCore.ConnectionInitializationBehavior.None, Nothing)
            fieldGuid = "CustomerCodeGUID"
            list = Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.CustomerCodeBilledAssignmentAssoc.DTOBasic).List(customerCodeGuid, fieldGuid)

            Using Command As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)(connectionBehaviorExecute)

                For Each item In list
                    Dim bContinue = DoUpdate_ManageCloseDate_ShouldSetEndDate(item, closeDate)
                    If bContinue Then
                        item.BillingEndDate = closeDate
                        Command.Update(item)
                    End If

                Next
            End Using
            list = Nothing
            fieldGuid = "CustomerCodeGUID"
            listAccounts = Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.CustomerCodeAccountAssoc.DTOBasic).List(customerCodeGuid, fieldGuid)
            Using Command As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of Table.CustomerCodeAccountAssoc.DTOBasic)(connectionBehaviorExecute)
                For Each item In listAccounts
                    Dim bContinue = DoUpdate_ManageCloseDate_ShouldSetEndDate(item, closeDate)
                    If bContinue Then
                        item.BillingEndDate = closeDate
                        Command.Update(item)
                    End If
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Returns True only for a range with no end date that starts strictly before the close date.
    ''' For example, a start one day before closing gets ended, while a start equal to or after the
    ''' close date, or any range that already has an end date, is left alone.
    ''' </summary>
    Private Function DoUpdate_ManageCloseDate_ShouldSetEndDate(item As CoreBase.DateRange.IDateRange, closeDate As Date) As Boolean
        If item.EndDate Is Nothing Then
            If item.StartDate < closeDate Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Each list helper differs only in the display class it hands to DoList with the True flag.
    ''' </summary>
    Private Sub ListAccountFundingInfoEnhancedByCustomerCode(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.CustomerCodeEnhancedFunding.DisplayListGuid, True)
    End Sub

    Private Sub ListAccountFundingInfoEnhanced(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.CustomerCodeEnhancedFunding.DisplayList, True)
    End Sub
    Private Sub DoListTCORelationship(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.EnhancedCustomerCodeReport.DisplayListTCORelationship, True)
    End Sub

    Private Sub DoListBillingSummary(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.EnhancedCustomerCodeReport.DisplayListBillingSummary, True)
    End Sub

    Private Sub ListCustomerBilledAssignmentSearch(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.CustomerCodeEnhancedBilledAssignmentSearch.DisplayList, True)
    End Sub
    Private Sub ListAccountHistory(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.CustomerCodeAccountHistory.DisplayList, True)
    End Sub
    Private Sub ListActiveAccounts(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.CustomerCodeActiveAccounts.DisplayList, True)
    End Sub

    Private Sub ListAccountHistoryEnhanced(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.CustomerCodeEnhancedAccountHistory.DisplayList, True)
    End Sub

    Private Sub ListAccountOrgEnhanced(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.CustomerCodeEnhancedAccountOrg.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Sync the accounts of the customer code
    ''' </summary>
    ''' <param name="p_modelState"></param>
    Friend Shared Sub SyncAccounts(p_modelState As Utilities.ModelState)
        Dim actionService As String = "Sync Accounts with Customer Code"
        Dim objService As New Common.Helpers.DAOCore.CESServiceManager.StartAndMonitorCESProcess(actionService, p_modelState)

        ' The request record is inserted, when due, before ManageService is called on the same
        ' process object.
        SyncAccounts_AddCustomerCodeOnStart(objService)

        objService.ManageService()

    End Sub

    ''' <summary>
    ''' Acts only when the process reports that the sub-action runs now. The customer code GUID
    ''' comes from the process's own model state under the "GUID" key, and one sync request row
    ''' stamped with the local time is inserted.
    ''' </summary>
    Private Shared Sub SyncAccounts_AddCustomerCodeOnStart(objService As Common.Helpers.DAOCore.CESServiceManager.StartAndMonitorCESProcess)

        If objService.IsSubActionRunNow Then
            Dim customerCodeGuid As Guid = CType(objService.ProcessModelState.HashTable.Item("GUID"), Guid)

            Try
                Using cmd As New Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.BillingCustomerCodeSyncRequest.DTOBasic)
                    Dim dto = cmd.NewDTO()
                    dto.CustomerCodeGUID = customerCodeGuid
                    dto.RequestDate = Date.Now
                    cmd.Insert(dto)
                End Using
            Catch ex As Exception
                ' if they've been clicking too much, ignore the problem
                If ex.Message.Contains("duplicate") Then
                    Return
                End If
                ' Only messages containing the lowercase text "duplicate" are ignored. Every other
                ' exception is rethrown with its original stack trace.
                Throw
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Collects the GUID column of rows in the first table whose RowState equals state. The HashSet
    ''' drops repeats, so each billed assignment is updated once.
    ''' </summary>
    Private Function GetBilledAssignmentGuidsByState(p_modelState As Utilities.ModelState, state As DataRowState) As HashSet(Of Guid)
        Dim dsList As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
        Dim dataTable As DataTable = dsList.Tables(0)
        Dim columnGUID = dataTable.Columns("GUID")
        Dim hs = New HashSet(Of Guid)

        Dim versionToUse = DataRowVersion.Current
        ' Reading a deleted row's Current version throws in ADO.NET, so deleted rows must be read
        ' through their Original version.
        If state = DataRowState.Deleted Then
            versionToUse = DataRowVersion.Original
        End If
        For Each row As DataRow In dataTable.Rows
            If row.RowState <> state Then
                Continue For
            End If
            Dim guidBilledAssn = DirectCast(row.Item(columnGUID, versionToUse), Guid)
            hs.Add(guidBilledAssn)
        Next
        Return hs
    End Function
    ''' <summary>
    ''' Add a selected billed assignment to the current customer code
    ''' </summary>
    ''' <param name="p_modelState"></param>
    Private Sub AssociateBilledAssignment(p_modelState As Utilities.ModelState)
        Dim hsBilledAssn = GetBilledAssignmentGuidsByState(p_modelState, DataRowState.Added)


        ' The target customer code GUID comes from the model state, under the billed assignment's
        ' Customer_Code_GUID field name, rather than from the rows.
        Dim customerCodeGuid As Guid = CType(p_modelState.HashTable.Item(CAIRS.Common.Schema.BilledAssignment.Fields.Customer_Code_GUID.ToString()), Guid)
        UpdateBilledAssignments(hsBilledAssn, customerCodeGuid)

    End Sub
    ''' <summary>
    ''' Remove the selected billed assignment being deleted from the customer code
    ''' </summary>
    ''' <param name="p_modelState"></param>
    Private Sub UnassignBilledAssignment(p_modelState As Utilities.ModelState)
        Dim hsBilledAssn = GetBilledAssignmentGuidsByState(p_modelState, DataRowState.Deleted)

        ' Nothing becomes DBNull in UpdateCustomerCodeCommand.Update, which clears the customer
        ' code on each deleted row's billed assignment.
        UpdateBilledAssignments(hsBilledAssn, Nothing)
    End Sub
    ''' <summary>
    ''' Opens one connection manager and one command and runs a single UPDATE per GUID. An empty set
    ''' runs no statements.
    ''' </summary>
    Private Sub UpdateBilledAssignments(hsBilledAssn As HashSet(Of Guid), newCustomerCodeGuid As Guid?)
        Using cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralConnectionManager(CoreBase.Root.DAOCore.ConnectionInitializationBehavior.None, Nothing)
            Using com As New UpdateCustomerCodeCommand(cnx)
                For Each billedAssnGuid In hsBilledAssn
                    com.Update(billedAssnGuid, newCustomerCodeGuid)
                Next
            End Using
        End Using
    End Sub

    Private Sub ListUnassignedBilledAssignment(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Common.Display.Keys.BilledAssignmentUnassignedCustomerCode.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Parameterised UPDATE on the billed assignment table that sets CustomerCodeGUID for the one
    ''' row matched by GUID. The parameter positions recorded while building are reused on every
    ''' execution.
    ''' </summary>
    Private Class UpdateCustomerCodeCommand
        Inherits Root.DAOCore.DAODataCommand.BaseCommand

        Private m_posCodeGuid As Integer
        Private m_posBilledAssnGuid As Integer

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(e As CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub
        Public Sub New(manager As Root.DAOCore.IDAOManager)
            MyBase.New(manager)
        End Sub
        Public Sub New(cnx As Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
        End Sub
        Protected Overrides ReadOnly Property AutoInitCommand As Boolean
            Get
                Return True
            End Get
        End Property
        Protected Overrides Sub ConfigureBuilder(sqlBuilder As Root.DAOCore.ICommandBuilder)
            Dim schema As New Common.Schema.BilledAssignment


            sqlBuilder.AddUpdateClause()
            sqlBuilder.AddRawSQLText(schema.TableName)

            sqlBuilder.AddSetClause()
            ' Keeps the position of the SET parameter so Update can assign the new customer code
            ' by index.
            m_posCodeGuid = sqlBuilder.AddSQLExpression(schema.Fn(Common.Schema.BilledAssignment.Fields.CustomerCodeGUID, False), "=", Guid.Empty, DbType.Guid).Value


            sqlBuilder.AddWhereClause()
            ' Keeps the position of the WHERE parameter that selects the billed assignment by its
            ' GUID.
            m_posBilledAssnGuid = sqlBuilder.AddSQLExpression(schema.Fn(Common.Schema.BilledAssignment.Fields.GUID, False), "=", Guid.Empty, DbType.Guid).Value


        End Sub

        ''' <summary>
        ''' Sets both parameters, mapping a null customer code to DBNull so the column is cleared,
        ''' then runs the statement once through the execution manager.
        ''' </summary>
        Public Sub Update(billedAssnGuid As Guid, customerCodeGuid As Guid?)
            m_dbCommand.Parameters(m_posBilledAssnGuid).Value = billedAssnGuid
            m_dbCommand.Parameters(m_posCodeGuid).Value = If(customerCodeGuid Is Nothing, DBNull.Value, CType(customerCodeGuid, Object))
            DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
        End Sub

    End Class

End Class
