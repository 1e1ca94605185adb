' Handles data access for work projects (general orders) that arrive as portal requests. Custom
' action keys are routed to handlers, and the insert, select and update overrides run extra steps
' before deferring to the base class. Every handler talks to its caller only through the
' ModelState's HashTable. Inputs arrive under keys such as "GUID", "DataSet" or schema field
' names, and results go back under "DataSet", "ReturnValue" or "ReturnMessage". Most statements
' are built with a DAOCommandBuilder over a new DAOHelper per call, with values bound as typed
' parameters. Creating an order from a package chains a package select, a project select, order
' creation and per-package note updates, all sharing one private ModelState.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports UL = Unique.CAIRS.Common.Schema
Imports ViewModel = Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase
Imports Unique.CoreBase.Root
Imports Unique.SP

''' <summary>
''' A DAOBase subclass whose base configuration comes entirely from the shared Settings function, so
''' every instance starts with the same sort order, schema and display keys.
''' </summary>
Public Class PortalRequest : Inherits DAOBase

  Public Sub New()
    ' Settings is Shared because it must produce the helper before the base constructor runs, when
    ' no instance members can be used yet.
    MyBase.New(Settings)
  End Sub

  ''' <summary>
  ''' Builds the base configuration. Rows are sorted by the approval-status view's Open_Date
  ''' descending so the newest requests list first. The source schema is WorkProject, and the
  ''' WorkOrderProject display keys are used for insert/update and list screens.
  ''' </summary>
  Private Shared Function Settings() As DAOBaseHelper
    Dim helper As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.PortalRequest, "Request")
    ' An enum member's ToString gives its name, so this yields "Open_Date DESC".
    helper.PrimarySortField = String.Concat(Common.Schema.View.WorkProjectFullApprovalStatus.Fields.Open_Date.ToString, " DESC")
    helper.SourceSchema = New Common.Schema.WorkProject
    helper.Displays.InsertUpdate = "WorkOrderProject.InsertUpdate"
    helper.Displays.List = "WorkOrderProject.List"
    Return helper
  End Function

  ''' <summary>
  ''' Each matched key runs its handler and exits at once, so the base class never sees it. The
  ''' package-insert key passes False so that handler writes the project row itself. DoInsert passes
  ''' True and leaves the write to the base insert.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "PortalRequest.INSERT.Orders" : DoCreateNewOrders(p_modelState) : Exit Sub
      Case "PortalRequest.INSERT.InsertPackageFromSP" : DoInsertPackageFromSP(p_modelState, False) : Exit Sub
      Case "PortalRequest.SELECT.SelectProjectByProjNum" : DoSelectProjectByProjNum(p_modelState) : Exit Sub
      Case "PortalRequest.UPDATE.CloseDate" : UpdateWorkProjectClosedDate(p_modelState) : Exit Sub
      Case "PortalRequest.UPDATE.ReopenProject" : ReopenProject(p_modelState) : Exit Sub
      Case "PortalRequest.LIST.Current" : DoListCurrentOrHistory(p_modelState, False) : Exit Sub
      Case "PortalRequest.LIST.History" : DoListCurrentOrHistory(p_modelState, True) : Exit Sub
      Case "PortalRequest.LIST.Report" : DoReport(p_modelState) : Exit Sub
      Case "PortalRequest.LIST.Report.Summary" : DoReportSummary(p_modelState) : Exit Sub
      Case "PortalRequest.LIST.Notes" : DoListNotes(p_modelState) : Exit Sub
      Case "PortalRequest.LIST.Components" : DoListComponents(p_modelState) : Exit Sub
      Case "PortalRequest.LIST.TCO" : DoListTCO(p_modelState) : Exit Sub
      Case "PortalRequest.INSERT.CreateOrdersFromRequest" : CreateOrderFromPackage(p_modelState) : Exit Sub
      Case "PortalRequest.SendPendingRequestsEmail" : SendPendingRequestsEmail(p_modelState) : Exit Sub
    End Select
    ' Any key not listed above goes to the base class's own custom-action handling.
    MyBase.ManageCustomActionKey(p_modelState)
  End Sub

  ''' <summary>
  ''' Expects the package GUID under "GUID" and the target project under "ProjectGUID". The package
  ''' GUID is read tolerantly, becoming Nothing if it cannot be parsed. The new order's GUID is
  ''' returned as "ReturnValue", and each matched package row is then copied onto the work order as
  ''' notes.
  ''' </summary>
  Private Sub CreateOrderFromPackage(ms As ModelState)
    Dim packageGuid As Guid? = GuidHelper.TryOrNull(ms.HashTable("GUID"))
    Dim projectGuid As Guid = CType(ms.HashTable("ProjectGUID"), Guid)
    Dim packageList As New ViewModel.WorkPackageList
    ' If the package GUID could not be read, GetValueOrDefault yields Guid.Empty, so the search
    ' filters on the empty GUID.
    Dim searchItem As New Search.Item(packageList.Fn(ViewModel.WorkPackageList.Fields.Guid), "=", packageGuid.GetValueOrDefault, DbType.Guid)
    ' Selects all columns of the matching package rows from the list view. The table is then
    ' wrapped in a DataSet because the project state carries it as "SecondaryDataset".
    Dim packageTable As DataTable = MyBase.DoSelectWithoutDisplay(packageList.ViewName, searchItem, True, Nothing, 0, "*", Nothing, False)
    Dim packageDataSet As New DataSet
    packageDataSet.Tables.Add(packageTable)

    ' A separate state with an empty action key keeps the caller's HashTable untouched. The
    ' project select fills it, order creation reads it and leaves "OrderGUID" in it.
    Dim projectState As New ModelState(String.Empty)
    projectState.HashTable.Add("GUID", projectGuid)
    projectState.HashTable("SecondaryDataset") = packageDataSet

    ' A fresh PortalRequest runs the overridden DoSelect under this instance's privileges, and the
    ' selected project stays in projectState for the next step.
    Dim projectRequest As New PortalRequest
    projectRequest.DoSelectProject(projectState, m_UserPrivs)

    Dim orderMain As New WorkOrderMain
    orderMain.CreateOrdersFromProject(projectState, m_UserPrivs)

    ' Hashtable.Add throws if the key is already present, so the incoming state must not already
    ' hold "ReturnValue".
    ms.HashTable.Add("ReturnValue", projectState.HashTable("OrderGUID"))

    ' Nothing happens here when the select returned no rows. Otherwise one notes state is reused,
    ' and its two keys are overwritten for every package row before each call.
    If ADOMod.IsDataTableWithRows(packageTable) Then
      Dim notesState As New ModelState("WorkProjectPackageFields.UPDATE.AddAdditionalNotesToWO")
      Dim packageFields As New WorkProjectPackageFields
      For Each packageRow As DataRow In packageTable.Rows
        Dim packageRowGuid As Guid = GuidHelper.ObjectToGuid(packageRow(UL.WorkPackage.Fields.Guid.ToString))
        Dim packageKey As Guid = GuidHelper.ObjectToGuid(packageRow(UL.WorkPackage.Fields.PackageGuid.ToString))
        notesState.HashTable(UL.WorkPackageFields.Fields.WorkPackageGUID.ToString) = packageRowGuid
        notesState.HashTable(UL.WorkPackage.Fields.PackageGuid.ToString) = packageKey
        packageFields.AddPackageInformationToWorkOrder(notesState)
      Next
    End If
  End Sub

#Region " Resend Pending Email "

  ''' <summary>
  ''' Expects a display WorkPackage under "WorkOrderPackageObject" and a display WorkProject under
  ''' "WorkOrderFieldProperties". It gathers the file attachments linked to the package and sends
  ''' the email to the TCOs, leaving nothing in the state.
  ''' </summary>
  Private Sub SendPendingRequestsEmail(p_modelState As ModelState)

    Dim myPackage = CType(p_modelState.HashTable("WorkOrderPackageObject"), [Lib].Model.Display.WorkPackage)
    Dim projectFields = CType(p_modelState.HashTable("WorkOrderFieldProperties"), [Lib].Model.Display.WorkProject)
    ' The format call yields " where RelatedRecordGUID = @0 ", and the package's GUID is bound as
    ' that first parameter.
    Dim fileAttachments = [Lib].Model.Display.CairsSqlServerDB.Record(Of [Lib].Model.Display.FileAttachment).Fetch(String.Format(" where {0} = @0 ", "RelatedRecordGUID"), myPackage.GUID)

    ' Now send the email...
    Dim emailInfoObject = New Email.EmailInfo(projectFields, fileAttachments)

    Dim EmailWO = New EmailWorkOrder()
    EmailWO.SendEmailToTcos(emailInfoObject)

  End Sub

#End Region

#Region " Lists "

  ''' <summary>
  ''' This and the next two lists differ only in the fixed display key they pass to the base DoList.
  ''' </summary>
  Private Sub DoListTCO(p_modelState As ModelState)
    DoList(p_modelState, New Common.Display.Keys.WorkOrderProject.DisplayListTCO, True)
  End Sub

  Private Sub DoListComponents(p_modelState As ModelState)
    DoList(p_modelState, New Common.Display.Keys.WorkOrderProject.DisplayListComponents, True)
  End Sub

  Private Sub DoListNotes(p_modelState As ModelState)
    DoList(p_modelState, New Common.Display.Keys.WorkProjectNote.DisplayMenuList, True)
  End Sub

  ''' <summary>
  ''' The display key comes from "Core.DisplayKey" and is resolved to a WorkOrderProject display
  ''' item, so one handler can serve any report that key set defines.
  ''' </summary>
  Private Sub DoReport(p_modelState As ModelState)
    Dim displayKey = StringManip.ObjectToCStr(p_modelState.HashTable("Core.DisplayKey"))
    Dim displayItems As Common.Display.Keys.WorkOrderProject = New Common.Display.Keys.WorkOrderProject
    Dim displayItem As Common.Display.Interfaces.DisplayItemBase = displayItems.GetDisplayItemClass(displayKey)
    DoList(p_modelState, displayItem, True)
  End Sub

  ''' <summary>
  ''' The display item is resolved before the base summary list runs, because its schema is needed
  ''' afterwards to build drop-downs over the summary rows.
  ''' </summary>
  Private Sub DoReportSummary(p_modelState As ModelState)
    Dim displayKey = StringManip.ObjectToCStr(p_modelState.HashTable("Core.DisplayKey"))
    Dim displayItems As Common.Display.Keys.WorkOrderProject = New Common.Display.Keys.WorkOrderProject
    Dim displayItem As Common.Display.Interfaces.DisplayItemBase = displayItems.GetDisplayItemClass(displayKey)

    MyBase.DoSummaryList(p_modelState, displayKey)

    ' The base summary list is expected to leave its result under "DataSet".
    Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

    ' With no dataset or no rows, no drop-downs are built, and the resolved display item goes
    ' unused.
    If ADOMod.IsDatasetWithRows(ds) Then
      Dim dropDowns As New DropDowns(ds, ds.Tables(0), m_UserPrivs, p_modelState)
      dropDowns.BuildDropDown(displayKey, displayItem.GetSchema, Nothing, Nothing, p_modelState, Nothing, False)
    End If

  End Sub

  ''' <summary>
  ''' Reads the record GUID and new close date from keys named by the approval-list view's field
  ''' names. It issues a parameterised UPDATE against that view and returns the affected-row count
  ''' as "ReturnValue".
  ''' </summary>
  Private Sub UpdateWorkProjectClosedDate(p_modelState As ModelState)
    Dim timpViewModel As New ViewModel.WorkProjectFullApprovalList
    Dim GUID As Guid = CType(p_modelState.HashTable(timpViewModel.Fn(ViewModel.WorkProjectFullApprovalList.Fields.Guid)), Guid)
    Dim ClosedDate As Date = CType(p_modelState.HashTable(timpViewModel.Fn(ViewModel.WorkProjectFullApprovalList.Fields.Close_Date)), Date)

    Dim timpDAOHelper As New DAOHelper
    Dim builder As New DAOHelper.DAOCommandBuilder(timpDAOHelper)

    builder.AddRawSQLText("UPDATE ")
    builder.AddRawSQLText(timpViewModel.ViewName)
    builder.AddRawSQLText(" SET ")
    builder.AddSQLExpression(timpViewModel.Fn(ViewModel.WorkProjectFullApprovalList.Fields.Close_Date), "=", ClosedDate, DbType.Date)
    builder.AddRawSQLText(" WHERE ")
    builder.AddSQLExpression(timpViewModel.Fn(ViewModel.WorkProjectFullApprovalList.Fields.Guid), "=", GUID, DbType.Guid)

    Dim cmd As DbCommand = builder.BuildDbCommand(True)
    Try
      p_modelState.HashTable("ReturnValue") = timpDAOHelper.DB.ExecuteNonQuery(cmd)
    Catch ex As Exception
      ' Any database error is rethrown with the same message and the original exception kept as
      ' the inner exception.
      Throw New Exception(ex.Message, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Sets Project_Close_Date back to NULL for the project in "GUID", using the base class's shared
  ''' Connection and Transaction properties. The nested Finally blocks run in a fixed order whether
  ''' or not the update fails: the transaction is released, then the connection is closed, then the
  ''' Connection property is cleared.
  ''' </summary>
  Private Sub ReopenProject(p_modelState As ModelState)
    Dim timpGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)

    ' need to clear the "closed date" and push back to N/A
    Dim timpProject As New UL.WorkProject
    Dim timpDAOHelper As New DAOHelper
    Dim timpBuilder As New DAOHelper.DAOCommandBuilder(timpDAOHelper)
    Connection = timpDAOHelper.DB.CreateConnection

    Try
      Connection.Open()
      Try
        Transaction = Connection.BeginTransaction
        Try

          timpBuilder.AddRawSQLText("UPDATE ")
          timpBuilder.AddRawSQLText(timpProject.TableName)
          timpBuilder.AddRawSQLText(" SET ")
          ' Passing DBNull.Value writes SQL NULL, and DoListCurrentOrHistory treats a null close
          ' date as a current project.
          timpBuilder.AddSQLExpression(timpProject.Fn(UL.WorkProject.Fields.Project_Close_Date), "=", DBNull.Value, DbType.DateTime)
          timpBuilder.AddRawSQLText(" WHERE ")
          timpBuilder.AddSQLExpression(timpProject.Fn(UL.WorkProject.Fields.Guid), "=", timpGUID, DbType.Guid)

          Dim cmd = timpBuilder.BuildDbCommand(True)
          timpDAOHelper.DB.ExecuteNonQuery(cmd)
          Transaction.Commit()

        Catch ex As Exception
          ' In ADO.NET a transaction's Connection becomes Nothing once it has been committed or
          ' rolled back, so this guard avoids a second rollback before the error is rethrown.
          If Transaction.Connection IsNot Nothing Then Transaction.Rollback()
          Throw ex
        Finally
          Transaction = Nothing
        End Try
      Finally
        Connection.Close()
      End Try
    Finally
      Connection = Nothing
    End Try
  End Sub

  ''' <summary>
  ''' Filters the base list on the close date alone. History means Close_Date IS NOT NULL and
  ''' current means Close_Date IS NULL. The OR group holds a single item, so the operator has no
  ''' effect on the result.
  ''' </summary>
  Private Sub DoListCurrentOrHistory(p_modelState As ModelState, ByVal getHistory As Boolean)
    Dim group As New Unique.Utilities.Search.Group(Search.SearchOperator.[OR])
    Dim schema As New ViewModel.WorkProjectFullApprovalStatus()
    If getHistory Then
      group.AddItemToSearch(New Search.Item(schema.Fn(ViewModel.WorkProjectFullApprovalStatus.Fields.Close_Date), " IS NOT ", DBNull.Value, DbType.DateTime))
    Else
      group.AddItemToSearch(New Search.Item(schema.Fn(ViewModel.WorkProjectFullApprovalStatus.Fields.Close_Date), " IS ", DBNull.Value, DbType.DateTime))
    End If

    ' The base DoList applies the group as the search filter and leaves its output in the state.
    MyBase.DoList(p_modelState, group, Nothing)
  End Sub

#End Region

  ''' <summary>
  ''' Looks up work projects by order number. The number is read from the key named after
  ''' WorkProject's General_Order_Number field. The full rows go back under "DataSet", and they may
  ''' contain zero or several projects.
  ''' </summary>
  Private Sub DoSelectProjectByProjNum(p_modelState As ModelState)
    Dim timpDAOHelper As New DAOHelper()
    Dim timpBuilder As New DAOHelper.DAOCommandBuilder(timpDAOHelper)

    Dim timpSchema As New UL.WorkProject


    Dim projectNum As String = CType(p_modelState.HashTable(timpSchema.Fn(UL.WorkProject.Fields.General_Order_Number)), String)

    timpBuilder.AddRawSQLText("SELECT * FROM " & timpSchema.TableName & " WHERE ")
    timpBuilder.AddSQLExpression(timpSchema.Fn(UL.WorkProject.Fields.General_Order_Number), "=", projectNum, DbType.String)

    Dim cmd = timpBuilder.BuildDbCommand(True)
    Dim ds As DataSet = timpDAOHelper.DB.ExecuteDataSet(cmd)
    p_modelState.HashTable("DataSet") = ds
  End Sub

  ''' <summary>
  ''' Passes the caller's state straight to order creation along with this instance's privileges, so
  ''' any results appear in the same HashTable.
  ''' </summary>
  Private Sub DoCreateNewOrders(p_modelState As ModelState)
    Dim timpOrderMain As New WorkOrderMain
    timpOrderMain.CreateOrdersFromProject(p_modelState, Me.m_UserPrivs)
  End Sub

  ''' <summary>
  ''' Requires a DataSet under "DataSet" whose first table has at least one row, and treats that
  ''' first row as the project. It fills the subscriber from TCO lookups and swaps the
  ''' automatic-number placeholder for a generated order number, writing both back into the row.
  ''' Only when SkipExtraStuff is False does it insert the row itself.
  ''' </summary>
  Private Sub DoInsertPackageFromSP(p_modelState As ModelState, Optional SkipExtraStuff As Boolean = True)
    Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
    Dim myTable As DataTable = ds.Tables(0)
    Dim row1 As DataRow = myTable.Rows(0)

    ' Left at its default value when the state carries no Component entry, and then passed as-is
    ' to the order-number generator.
    Dim myComponent As DTO.Table.AutoNumberSchema.Component
    Dim mySuffix As String = String.Empty

    Dim myProject As New UL.WorkProject
    Dim myGuid As Guid = GuidHelper.ObjectToGuid(row1(myProject.Fn(UL.WorkProject.Fields.Guid)))
    Dim myTcoSubs As Guid = GuidHelper.ObjectToGuid(row1(UL.WorkProject.Fields.ProjectTCOSubscribersGUID.ToString))
    Dim myRegSubs As Guid = GuidHelper.ObjectToGuid(row1(UL.WorkProject.Fields.SubscriberGUID.ToString))
    Dim mySubID As Guid = GuidHelper.ObjectToGuid(row1(UL.WorkProject.Fields.SubscriberGUID.ToString))

    ' Only create the order number for the AdditionalNotes incase the requester
    '  changes the order number.  Note that I do not pass in a order number from the field in this
    '  For the sake of WorkProjectPackage.
    Dim myDAOHelper As New DAOHelper
    Dim timpcmd As DbCommand = Nothing
    Dim ThisBuilder = New DAOHelper.DAOCommandBuilder(myDAOHelper)

    ' Component and Suffix are both optional, and without a Suffix the generator receives an empty
    ' string.
    If p_modelState.HashTable.Contains(Common.Schema.AutoNumberSchema.Fields.Component.ToString) Then
      myComponent = CType(p_modelState.HashTable(Common.Schema.AutoNumberSchema.Fields.Component.ToString), DTO.Table.AutoNumberSchema.Component)
    End If
    If p_modelState.HashTable.Contains(Common.Schema.AutoNumberSchema.Fields.Suffix.ToString) Then
      mySuffix = CType(p_modelState.HashTable(Common.Schema.AutoNumberSchema.Fields.Suffix.ToString), String)
    End If

    ' The lookups only run when a TCO subscriber is set. myRegSubs and mySubID are both read from
    ' SubscriberGUID, so when that column is empty both lookups run. The first queries
    ' SubscribersTCOResolved by GUID and the second queries SubscriberMain by OrganizationGUID. A
    ' non-empty result from the second overwrites the first in the row.
    If myTcoSubs <> Guid.Empty Then

      Dim timpDAOHelper As New DAOHelper
      If myRegSubs = Guid.Empty Then
        myRegSubs = GuidHelper.ObjectToGuid(ExecuteScalarByRecord(timpDAOHelper, "SubscribersTCOResolved", UL.SubscriberMain.Fields.GUID.ToString, myTcoSubs, "GUID", False))
        If myRegSubs <> Guid.Empty Then
          row1(UL.WorkProject.Fields.SubscriberGUID.ToString) = myRegSubs
        End If
      End If

      If mySubID = Guid.Empty Then
        mySubID = GuidHelper.ObjectToGuid(ExecuteScalarByRecord(timpDAOHelper, "SubscriberMain", UL.SubscriberMain.Fields.OrganizationGUID.ToString, myTcoSubs, "GUID", False))
        If mySubID <> Guid.Empty Then
          row1(UL.WorkProject.Fields.SubscriberGUID.ToString) = mySubID
        End If
      End If
    End If

    Dim mystring = UL.WorkProject.Fields.General_Order_Number.ToString
    Dim myStingValue = row1(mystring).ToString()

    ' Only this exact placeholder triggers generation, and any other order number is kept as
    ' entered. The generated number goes into both the row and the state so the insert and the
    ' caller see the same value.
    If myStingValue = "Automatic By Setting" Then
      myStingValue = WorkOrderMain.CreateAutomaticOrderNumber(myComponent, mySubID, mySuffix, False)
      row1(mystring) = myStingValue
      p_modelState.HashTable(UL.WorkProject.Fields.General_Order_Number.ToString) = myStingValue
    End If

    'The WorkProject has already been created in Resources for the Package approvals.  So we won;t want to re-insert it in Actions

    If Not SkipExtraStuff Then
      ThisBuilder.AddRawSQLText("INSERT INTO ")
      ThisBuilder.AddRawSQLText(myProject.TableName)
      'Insert in specific column order for more consistency
      ThisBuilder.AddRawSQLText("(")
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.Guid))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.General_Order_Number))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.RequestorMainGUID))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.Description))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.DefaultManagerGUID))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.DefaultFSL))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.CreatedByUserGUID))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.SubscriberGUID))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.ProjectTCOSubscribersGUID))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.SubscriberGUID))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.EnteredBy_SubscribersGUID))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.ExpediteOrder))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.TroubleticketNumber))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.Notes))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.Project_Open_Date))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.NeedCompletedBy))
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddRawSQLText(myProject.Fn(UL.WorkProject.Fields.Project_Close_Date))
      ThisBuilder.AddRawSQLText(") VALUES (")
      ' Each value comes from row1 after the subscriber and order-number changes above, so those
      ' updates reach the database.
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.Guid), row1(myProject.Fn(UL.WorkProject.Fields.Guid)), DbType.Guid)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.General_Order_Number), row1(myProject.Fn(UL.WorkProject.Fields.General_Order_Number)), DbType.String)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.RequestorMainGUID), row1(myProject.Fn(UL.WorkProject.Fields.RequestorMainGUID)), DbType.Guid)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.Description), row1(myProject.Fn(UL.WorkProject.Fields.Description)), DbType.String)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.DefaultManagerGUID), row1(myProject.Fn(UL.WorkProject.Fields.DefaultManagerGUID)), DbType.Guid)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.DefaultFSL), row1(myProject.Fn(UL.WorkProject.Fields.DefaultFSL)), DbType.Guid)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.CreatedByUserGUID), row1(myProject.Fn(UL.WorkProject.Fields.CreatedByUserGUID)), DbType.Guid)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.SubscriberGUID), row1(myProject.Fn(UL.WorkProject.Fields.SubscriberGUID)), DbType.Guid)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.ProjectTCOSubscribersGUID), row1(myProject.Fn(UL.WorkProject.Fields.ProjectTCOSubscribersGUID)), DbType.Guid)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.SubscriberGUID), row1(myProject.Fn(UL.WorkProject.Fields.SubscriberGUID)), DbType.Guid)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.EnteredBy_SubscribersGUID), row1(myProject.Fn(UL.WorkProject.Fields.EnteredBy_SubscribersGUID)), DbType.Guid)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.ExpediteOrder), row1(myProject.Fn(UL.WorkProject.Fields.ExpediteOrder)), DbType.String)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.TroubleticketNumber), row1(myProject.Fn(UL.WorkProject.Fields.TroubleticketNumber)), DbType.String)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.Notes), row1(myProject.Fn(UL.WorkProject.Fields.Notes)), DbType.String)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.Project_Open_Date), row1(myProject.Fn(UL.WorkProject.Fields.Project_Open_Date)), DbType.String)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.NeedCompletedBy), row1(myProject.Fn(UL.WorkProject.Fields.NeedCompletedBy)), DbType.Date)
      ThisBuilder.AddCommaToSQLText()
      ThisBuilder.AddSQLParameter(myProject.Fn(UL.WorkProject.Fields.Project_Close_Date), row1(myProject.Fn(UL.WorkProject.Fields.Project_Close_Date)), DbType.Date)
      ThisBuilder.AddRawSQLText(")")

      Try
        'THIS EXECUTES THE FIRST ACTION
        timpcmd = ThisBuilder.BuildDbCommand(True)
        ' ExecuteNonQuery returns the affected-row count. A count of zero or less is replaced by a
        ' fixed negative value and a failure message, and otherwise the count itself becomes
        ' "ReturnValue".
        Dim retVal As Integer = myDAOHelper.DB.ExecuteNonQuery(timpcmd)
        If retVal <= 0 Then
          retVal = -666
          p_modelState.HashTable("ReturnMessage") = "Insert DID NOT work."
        End If
        p_modelState.HashTable("ReturnValue") = retVal
      Catch ex As Exception
        ' On an exception only "ReturnMessage" is set, and "ReturnValue" is left as it was.
        p_modelState.HashTable("ReturnMessage") = "Insert DID NOT work."
      Finally
        timpcmd.Connection.Close()
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Prepares the first row of the incoming dataset first, filling the subscriber and order number,
  ''' so the base insert persists the completed values.
  ''' </summary>
  Protected Overrides Sub DoInsert(p_modelState As ModelState)
    DoInsertPackageFromSP(p_modelState, True)
    MyBase.DoInsert(p_modelState)
  End Sub

  ''' <summary>
  ''' Lets a caller select a project by one of its packages. When "GUID" is absent but a package
  ''' GUID is given, the owning ProjectGUID is stored under "GUID" before the base select. An empty
  ''' package GUID leaves the state as it was.
  ''' </summary>
  Protected Overrides Sub DoSelect(p_modelState As ModelState)
    If Not p_modelState.HashTable.Contains("GUID") Then
      Dim timpPackageGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable(UL.WorkPackage.Fields.PackageGuid.ToString))
      If timpPackageGUID <> Guid.Empty Then


        Dim timpPackage As New UL.WorkPackage
        Dim timpDaoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim timpBuilder As Root.DAOCore.ICommandBuilder = CType(timpDaoManager, Root.DAOCore.IBuilderProvider).CreateCommandBuilder
        timpBuilder.AddSelectClause()
        ' Keeps the query to a single row, so the scalar read returns one ProjectGUID.
        timpBuilder.AddTopClause(1)
        timpBuilder.AddRawSQLText(timpPackage.Fn(UL.WorkPackage.Fields.ProjectGUID))
        timpBuilder.AddFromClause()
        timpBuilder.AddRawSQLText(timpPackage.TableName)
        timpBuilder.AddWhereClause()
        timpBuilder.AddSQLExpression(timpPackage.Fn(UL.WorkPackage.Fields.PackageGuid), "=", timpPackageGUID, DbType.Guid)
        Using timpSelectCmd = timpBuilder.BuildDbCommand(True)
          Dim timpProjGUID As Guid = GuidHelper.ObjectToGuid(timpDaoManager.ExecutionManager.ExecuteScalar(timpSelectCmd))
          ' A result that converts to Guid.Empty means the package has no project, and the select
          ' is aborted with a user-facing error.
          If timpProjGUID = Guid.Empty Then
            Throw New Utilities.UniqueException("The selected order is not part of a general order.")
          Else
            p_modelState.HashTable("GUID") = timpProjGUID
          End If
        End Using
      End If
    End If

    MyBase.DoSelect(p_modelState)
  End Sub

  ''' <summary>
  ''' Sets the privileges on this instance before the overridden DoSelect runs, so a project
  ''' selected on behalf of another DAO uses that DAO's privileges.
  ''' </summary>
  Friend Overloads Sub DoSelectProject(p_modelState As ModelState, p_userPrivs As Common.Privileges)
    Me.m_UserPrivs = p_userPrivs
    DoSelect(p_modelState)
  End Sub

  ''' <summary>
  ''' Sets Project_Close_Date to thisDay for the given project without evaluating any condition and
  ''' without returning the affected-row count.
  ''' </summary>
  Friend Shared Sub CheckAndCloseProject(p_ProjectGUID As Guid, thisDay As Date)
    Dim timpDAOHelper As New DAOHelper()
    Dim timpBuilder As New DAOHelper.DAOCommandBuilder(timpDAOHelper)
    Dim timpProject As New UL.WorkProject

    timpBuilder.AddRawSQLText("Update " & timpProject.TableName)
    timpBuilder.AddRawSQLText(" Set ")
    timpBuilder.AddSQLExpression(timpProject.Fn(UL.WorkProject.Fields.Project_Close_Date), "=", thisDay, DbType.Date)
    timpBuilder.AddRawSQLText(" WHERE ")
    timpBuilder.AddSQLExpression(timpProject.Fn(UL.WorkProject.Fields.Guid), "=", p_ProjectGUID, DbType.Guid)
    Dim cmd = timpBuilder.BuildDbCommand(True)
    timpDAOHelper.DB.ExecuteNonQuery(cmd)

  End Sub

#Region " Update "
  ''' <summary>
  ''' The sub-order check runs first, and an exception from it stops the base update from saving
  ''' anything.
  ''' </summary>
  Protected Overrides Sub DoUpdate(p_modelState As ModelState)
    ThrowErrorIfNotAllSubOrdersClosedIfClosingGeneralOrder(p_modelState)
    MyBase.DoUpdate(p_modelState)
  End Sub

  ''' <summary>
  ''' Only runs when the named system setting is true, and it defaults to False when unset. A
  ''' project is checked only when it is being closed for the first time. For example, a close date
  ''' going from NULL to a date is checked, while a date changing to another date, or being cleared,
  ''' is skipped.
  ''' </summary>
  Private Sub ThrowErrorIfNotAllSubOrdersClosedIfClosingGeneralOrder(p_modelState As ModelState)
    Using cus As New Common.Helpers.DAOCore.Setting.System.LoadValueByName

      ' If the system setting to confirm all suborders are closed before a general order can be closed is not set, skip the check
      If Not cus.GetValueAsBoolean("Don't Close General Orders Until Sub-Orders Are Closed", False) Then Exit Sub
    End Using


    ' "DataSet" must be the dataset being saved, with row states and original versions intact,
    ' because rows that are not Modified are skipped and the original close date is read from
    ' them.
    Dim ds = CType(p_modelState.HashTable("DataSet"), DataSet)
    Dim projList As New Common.Helpers.WorkProject.WorkProject(ds)


    Dim projs = projList.GetAllRowValues
    For Each myProj In projs

      ' Only select where the ProjectCloseDate is changing
      If myProj.DataRow.RowState <> DataRowState.Modified Then Continue For

      ' Only check to see if we have the record
      If Not myProj.ProjectCloseDate.HasValue Then Continue For

      If Not ConvHelper.TryDate(myProj.DataRow(projList.SchemaRef.Fn(Common.Schema.WorkProject.Fields.Project_Close_Date), DataRowVersion.Original)).HasValue Then
        ThrowErrorOnRejectedPackagesInGeneralOrder(myProj)
      End If
    Next

  End Sub

  ''' <summary>
  ''' Counts the project's packages that have neither a rejected date nor a cancel date, and throws
  ''' with that count and the request number when it is above zero.
  ''' </summary>
  Private Sub ThrowErrorOnRejectedPackagesInGeneralOrder(myProject As Common.Helpers.WorkProject.WorkProject.FieldValueClass)
    Dim workPackage As New Common.Schema.WorkPackage
    Dim woMainSchema As New Common.Schema.WorkOrderMain

    Dim DAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
    Dim cb = CType(DAOManager, Root.DAOCore.IBuilderProvider).CreateCommandBuilder
    Dim l_fieldList As New List(Of Root.DAOCore.DAODataCommand.ISelectField)
    l_fieldList.Add(Root.DAOCore.DAODataCommand.SelectField.CreateMatching(workPackage.Fn(Common.Schema.WorkPackage.Fields.Guid, True), SQLAggregateFunction.Count))
    cb.AddSelectClause()
    cb.AddFieldsForSelectClause(l_fieldList)
    cb.AddRawSQLText($" FROM {workPackage.TableName}
            WHERE {workPackage.Fn(Common.Schema.WorkPackage.Fields.ProjectGUID, True)} = '{myProject.GUID}' 
            AND {workPackage.Fn(Common.Schema.WorkPackage.Fields.RejectedDate)} IS NULL 
            AND {workPackage.Fn(Common.Schema.WorkPackage.Fields.Cancel_Date)} IS NULL")

    Using cmd = cb.BuildDbCommand(True)
      ' A scalar result that cannot be read as an integer counts as 0, so the close is allowed.
      Dim packageCount = ConvHelper.TryInteger(DAOManager.ExecutionManager.ExecuteScalar(cmd), 0)
      If packageCount > 0 Then
        Throw New UniqueException($"There are {packageCount.ToString} packages still open under the general order, {myProject.RequestNumber}.  The {StringManip.RemoveUnderscoresFromText(Common.Schema.WorkProject.Fields.Project_Close_Date.ToString)} cannot be set until all sub-orders have been either closed/completed or cancelled.")
      End If
    End Using

  End Sub


#End Region


End Class
