' Works through pending customer code sync requests and, for each one, brings every billed
' assignment under that customer code into line with the account rows stored on the code's own
' associated assignment. DoManageProcess loads one request at a time, runs
' UpdateAccountingForCustomerCode, then deletes the request. Once no request is left, it starts
' the ownership change process on the shared AccountManagementChangeHelper. Each assignment's
' account table is matched row by row against the code's table, then updated, pruned and extended,
' and saved through that same helper. The command objects built in InitCommands are shared by all
' these calls and released on dispose.
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table

Namespace Helpers.DAOCore.Billing.DynamicBilling.Maintenance

Public Class CustomerCodeSyncHelper
    Inherits Unique.Utilities.BaseClass.DisposableBase

    ''' <summary>
    ''' State supplied by the caller and passed to StartCallOwnershipChangeProcess after all
    ''' requests are handled.
    ''' </summary>
    Public Property ModelState As Utilities.ModelState

#Region "Private Variables"

    Private CmdLoadRequest As StandardLoadByCriteria(Of BillingCustomerCodeSyncRequest.DTOBasic)
    Private CmdDeleteRequest As StandardDelete(Of BillingCustomerCodeSyncRequest.DTOBasic)
    Private CmdAccountChangeHelper As AccountManagementChangeHelper

    Private CmdListBilledAssn As StandardLoadByRelatedGuid(Of BilledAssignment.DTOBasic)
    Private CmdGetAssnCustomerAssoc As StandardLoadByRelatedGuid(Of BilledAssignmentCustomerCodeAssoc.DTOBasic)
    Private CmdListAccountManagement As StandardLoadByRelatedGuid(Of BilledAssignmentAccounts.DTOBasic)

    Private CopyDTOManager As Transfer.TransferFromDataSet(Of BilledAssignmentAccounts.DTOBasic)
    ''' <summary>
    ''' Column positions are computed once, from the first code account table, and reused for every
    ''' later row copy, so every table read through CmdListAccountManagement is expected to share
    ''' that column layout.
    ''' </summary>
    Private LstDTOPosition As List(Of PropertyHelper)
    Private SchAcct As BilledAssignmentAccounts.SchemaName

#End Region

#Region "Startup"

    ''' <summary>
    ''' Runs one full pass with a new helper, and the Using block disposes its commands even if the
    ''' pass throws.
    ''' </summary>
    Public Shared Sub ManageCESProcess(ByVal p_modelState As Utilities.ModelState)
        Using helper As CustomerCodeSyncHelper = New CustomerCodeSyncHelper(p_modelState)
            helper.DoManageProcess()
        End Using
    End Sub

    Public Sub New(ByVal p_modelState As Utilities.ModelState)
        Me.ModelState = p_modelState
        InitCommands()
    End Sub

#End Region

#Region "Process Methods"

    Public Sub DoManageProcess()
        ' When the enhanced customer codes setting is on (it is treated as off when unset),
        ' nothing here runs: requests stay queued and no ownership change process is started.
        Dim UseCESFromNHA As Boolean = Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        If UseCESFromNHA Then
            Exit Sub
        End If

        Dim dtoRequest As BillingCustomerCodeSyncRequest.DTOBasic = Nothing

        Do
            ' The loop ends only when no request is left to load, so each request must be deleted
            ' after it is processed.
            dtoRequest = CmdLoadRequest.TryLoadFirst()
            If dtoRequest Is Nothing Then Exit Do

            UpdateAccountingForCustomerCode(dtoRequest.CustomerCodeGUID)

            CmdDeleteRequest.Delete(dtoRequest)
        Loop

        ' Runs once after the request loop, including when there were no requests.
        CmdAccountChangeHelper.StartCallOwnershipChangeProcess(Me.ModelState)
    End Sub

#End Region

#Region "Update Assignment Methods"

    Private Sub UpdateAccountingForCustomerCode(ByVal customerCodeGuid As Guid)
        ' The code's account table is loaded once and used as the template for every assignment
        ' below.
        Dim dtCodeAcct As DataTable = LoadAccountManagementForCustomerCode(customerCodeGuid)

        Dim lstBilledAssn As List(Of BilledAssignment.DTOBasic) = CmdListBilledAssn.LoadAll(customerCodeGuid)

        For Each dtoAssn As BilledAssignment.DTOBasic In lstBilledAssn
            Dim dtAssnAcct As DataTable = LoadAccountManagementByBilledAssnGuid(dtoAssn.GUID)
            UpdateAssnAcctFromCustomerAcct(dtCodeAcct, dtAssnAcct, dtoAssn)
        Next
    End Sub

    Private Sub UpdateAssnAcctFromCustomerAcct(ByVal dtCodeAcct As DataTable, ByVal dtAssnAcct As DataTable, ByVal dtoAssn As BilledAssignment.DTOBasic)
        InitLstDTOPositionIfNeeded(dtCodeAcct)

        Dim ccaCount As Integer = dtCodeAcct.Rows.Count
        Dim assncaCount As Integer = dtAssnAcct.Rows.Count
        ' Holds code rows already paired with an assignment row. Each code row pairs with at most
        ' one assignment row, so a second assignment row with the same key finds no partner and is
        ' deleted.
        Dim lstMatched As HashSet(Of DataRow) = New HashSet(Of DataRow)

        ' Example: code rows A and B, and assignment rows A2 (same start date, billing account,
        ' site and charge type as A) and C. A2 pairs with A and takes A's end date, organization
        ' and subscriber if they differ. C is deleted. B is added in the loop below if
        ' IsAccountRelevantToAssignment allows it.
        For Each drAssnAcct As DataRow In dtAssnAcct.Rows
            Dim dtoAssnAcct As BilledAssignmentAccounts.DTOBasic = CopyDTOManager.TransferFromDataRow(drAssnAcct, LstDTOPosition)
            Dim isMatched As Boolean = False

            For Each drCodeAcct As DataRow In dtCodeAcct.Rows
                If lstMatched.Contains(drCodeAcct) Then
                    'Already matched, skip.
                Else
                    Dim dtoCodeAcct As BilledAssignmentAccounts.DTOBasic = CopyDTOManager.TransferFromDataRow(drCodeAcct, LstDTOPosition)

                    If IsDTOCloseMatch(dtoAssnAcct, dtoCodeAcct) Then
                        isMatched = True
                        ChangeMatchingAssnAcctIfNeeded(dtoAssnAcct, dtoCodeAcct, drAssnAcct)
                        lstMatched.Add(drCodeAcct)
                        Exit For
                    End If
                End If
            Next

            If Not isMatched Then
                ' An assignment row with no close match in the code's table is marked for deletion
                ' in the table later handed to DoSaveChanges.
                drAssnAcct.Delete()
            End If
        Next

        ' Add any unmatched account manager records in dtCodeAcct
        For Each drCodeAcct As DataRow In dtCodeAcct.Rows
            If Not lstMatched.Contains(drCodeAcct) Then
                Dim dtoCodeAcct As BilledAssignmentAccounts.DTOBasic = CopyDTOManager.TransferFromDataRow(drCodeAcct, LstDTOPosition)

                If IsAccountRelevantToAssignment(dtoCodeAcct, dtoAssn) Then
                    ' The new row takes every column value from the code row. It then gets a fresh
                    ' GUID so it does not reuse the source row's key, is pointed at this
                    ' assignment, and has its charge type set by ResolveChargeType.
                    Dim dr As DataRow = dtAssnAcct.Rows.Add(drCodeAcct.ItemArray)
                    dr("GUID") = Guid.NewGuid
                    dr.Item(SchAcct.FnBilledAssignmentGUID) = dtoAssn.GUID
                    dr.Item(SchAcct.FnChargeType) = ResolveChargeType(dtoCodeAcct, dtoAssn)
                End If
            End If
        Next

        Dim state As New Utilities.ModelState("BilledAssignmentAccount.UPDATE")
        state.HashTable("GUID") = dtoAssn.GUID

        ' DoSaveChanges receives the table through the state's DataSet entry, so a table with no
        ' parent set is wrapped in a new one first.
        If dtAssnAcct.DataSet Is Nothing Then
            Dim ds As New DataSet
            ds.Tables.Add(dtAssnAcct)
        End If
        state.HashTable("DataSet") = dtAssnAcct.DataSet

        CmdAccountChangeHelper.DoSaveChanges(state)
    End Sub

    Private Function ResolveChargeType(ByVal dtoAcct As BilledAssignmentAccounts.DTOBasic, ByVal dtoAssn As BilledAssignment.DTOBasic) As Byte
        ' Returns the code row's charge type as is.
        Return dtoAcct.ChargeType
    End Function

    Private Function IsAccountRelevantToAssignment(ByVal dtoCode As BilledAssignmentAccounts.DTOBasic, ByVal dtoAssn As BilledAssignment.DTOBasic) As Boolean
        ' Assignments whose ItemType is 12 accept every code account. For any other item type,
        ' code accounts with ChargeType 3 are not added.
        If dtoAssn.ItemType = 12 Then Return True
        If dtoCode.ChargeType = 3 Then Return False
        Return True
    End Function

    Private Sub ChangeMatchingAssnAcctIfNeeded(ByVal dtoAssn As BilledAssignmentAccounts.DTOBasic, ByVal dtoCode As BilledAssignmentAccounts.DTOBasic, ByVal drAssn As DataRow)
        If IsDTOChanged(dtoAssn, dtoCode) Then
            ' Null values on the code row are written as DBNull. These three fields are exactly
            ' the ones IsDTOChanged compares, so an assignment row that already agrees is left
            ' unmodified.
            drAssn.Item(SchAcct.FnBillingEndDate) = If(dtoCode.BillingEndDate.HasValue, dtoCode.BillingEndDate.Value, DBNull.Value)
            drAssn.Item(SchAcct.FnOrganizationGUID) = If(dtoCode.OrganizationGUID.HasValue, dtoCode.OrganizationGUID.Value, DBNull.Value)
            drAssn.Item(SchAcct.FnSubscriberGUID) = If(dtoCode.SubscriberGUID.HasValue, dtoCode.SubscriberGUID.Value, DBNull.Value)
        End If
    End Sub
    Private Function IsDTOChanged(ByVal dtoAssn As BilledAssignmentAccounts.DTOBasic, ByVal dtoCode As BilledAssignmentAccounts.DTOBasic) As Boolean
        'Matched GUIDs, check for any other changes.
        If Not Nullable.Equals(dtoAssn.BillingEndDate, dtoCode.BillingEndDate) Then Return True
        If Not Nullable.Equals(dtoAssn.OrganizationGUID, dtoCode.OrganizationGUID) Then Return True
        If Not Nullable.Equals(dtoAssn.SubscriberGUID, dtoCode.SubscriberGUID) Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Two rows are treated as the same account entry when start date, billing account, site and
    ''' charge type all agree. End date, organization and subscriber are the values that may then be
    ''' updated.
    ''' </summary>
    Private Function IsDTOCloseMatch(ByVal dtoAssn As BilledAssignmentAccounts.DTOBasic, ByVal dtoCode As BilledAssignmentAccounts.DTOBasic) As Boolean
        If Not dtoAssn.BillingStartDate = dtoCode.BillingStartDate Then Return False
        If Not dtoAssn.BillingAccountGUID = dtoCode.BillingAccountGUID Then Return False
        If Not dtoAssn.SiteGUID = dtoCode.SiteGUID Then Return False
        If Not dtoAssn.ChargeType = dtoCode.ChargeType Then Return False

        Return True
    End Function

    Private Sub InitLstDTOPositionIfNeeded(ByVal dtData As DataTable)
        If LstDTOPosition Is Nothing Then
            LstDTOPosition = CopyDTOManager.InitializePosition(dtData)
        End If
    End Sub

#End Region

#Region "Get Data Methods"

    Private Function LoadAccountManagementForCustomerCode(ByVal customerCodeGuid As Guid) As DataTable
        ' The code's own accounts are the rows under the billed assignment that its association
        ' record points to, and only the first association loaded is used.
        Dim dtoAssocCustomerCode As BilledAssignmentCustomerCodeAssoc.DTOBasic = CmdGetAssnCustomerAssoc.ForceLoadFirst(customerCodeGuid)
        Return LoadAccountManagementByBilledAssnGuid(dtoAssocCustomerCode.BilledAssignmentGUID)
    End Function

    Private Function LoadAccountManagementByBilledAssnGuid(ByVal billedAssnGuid As Guid) As DataTable
        Dim dtAccountManagement As DataTable = CmdListAccountManagement.FillTable(billedAssnGuid)
        Return dtAccountManagement
    End Function

#End Region

#Region "Init Helper Methods"

    Private Sub InitCommands()
        SchAcct = New BilledAssignmentAccounts.SchemaName
        CmdLoadRequest = New StandardLoadByCriteria(Of BillingCustomerCodeSyncRequest.DTOBasic)()
        CmdDeleteRequest = New StandardDelete(Of BillingCustomerCodeSyncRequest.DTOBasic)()
        CmdAccountChangeHelper = New AccountManagementChangeHelper()

        CmdListBilledAssn = New StandardLoadByRelatedGuid(Of BilledAssignment.DTOBasic)
        ' Billed assignments and association records are both looked up by their CustomerCodeGUID
        ' column.
        CmdListBilledAssn.SearchGuidFieldName = "CustomerCodeGUID"

        CmdGetAssnCustomerAssoc = New StandardLoadByRelatedGuid(Of BilledAssignmentCustomerCodeAssoc.DTOBasic)
        CmdGetAssnCustomerAssoc.SearchGuidFieldName = "CustomerCodeGUID"

        InitCmdListAccountManagement()

        CopyDTOManager = New Transfer.TransferFromDataSet(Of BilledAssignmentAccounts.DTOBasic)
    End Sub

    Private Sub InitCmdListAccountManagement()
        Dim sch As New BilledAssignmentAccounts.SchemaName
        Dim listArgs As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists

        ' Account rows come back in ascending billing start date order, so the match loops scan
        ' code rows in that order.
        listArgs.OrderByDefaultList.Add(New SortItem(sch.FnBillingStartDate, SortItem.SortDirection.Ascending))

        CmdListAccountManagement = New StandardLoadByRelatedGuid(Of BilledAssignmentAccounts.DTOBasic)(listArgs)
        CmdListAccountManagement.SearchGuidFieldName = sch.FnBilledAssignmentGUID
    End Sub

    Private Sub DisposeCommands()
        Utilities.ObjectHelper.DisposeExistingObject(CmdLoadRequest)
        CmdLoadRequest = Nothing

        Utilities.ObjectHelper.DisposeExistingObject(CmdDeleteRequest)
        CmdDeleteRequest = Nothing

        Utilities.ObjectHelper.DisposeExistingObject(CmdAccountChangeHelper)
        CmdAccountChangeHelper = Nothing

        Utilities.ObjectHelper.DisposeExistingObject(CmdListBilledAssn)
        CmdListBilledAssn = Nothing

        Utilities.ObjectHelper.DisposeExistingObject(CmdGetAssnCustomerAssoc)
        CmdGetAssnCustomerAssoc = Nothing

        Utilities.ObjectHelper.DisposeExistingObject(CmdListAccountManagement)
        CmdListAccountManagement = Nothing
    End Sub

#End Region

#Region "Dispose"

    ''' <summary>
    ''' Releases the command objects created in InitCommands.
    ''' </summary>
    Protected Overrides Sub DoDispose()
        DisposeCommands()
    End Sub

#End Region

End Class
End Namespace
