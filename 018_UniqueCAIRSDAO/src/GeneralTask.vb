' DAO classes for general tasks, their statuses and their types; each hands DAOBase a
' DAOBaseHelper that a shared Settings function builds before the base constructor runs.
' GeneralTask also routes extra list action keys. It lists an order's tasks with their active
' billing accounts for opening a new work order, and fills in Priority_Number on insert. Before
' the base delete, it runs billing cleanup. The model state's HashTable carries data between these
' steps and the base class: "GUID" and "DataSet" in and out, and "Automatic By Setting" on insert.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Keys
Imports Unique.Utilities
Imports Unique.CAIRS.DAO.DAOCore.DisplayManager
Imports Unique.DTO.Table
Imports Unique.Framework.AutoNumber.Data
Imports Unique.Framework.BilledAssignment.Data
Imports CairsSchema = Unique.CAIRS.Common.Schema

Public Class GeneralTask
  Inherits DAOBase

  Public Sub New()
    ' Settings() is evaluated as the argument to MyBase.New, so the helper is complete before
    ' DAOBase sees it.
    MyBase.New(Settings())
  End Sub 'New

  ''' <summary>
  ''' Shared by every instance and replaced with a new action object on each call to Settings, so
  ''' all instances end up sharing the one made by the latest construction.
  ''' </summary>
  Private Shared m_actionClass As Cairs.Common.Actions.GeneralTask

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.GeneralTask
    Dim HelperSettings As New DAOBaseHelper( _
                    m_actionClass, _
                    "General Task")

    Dim schema As New CairsSchema.GeneralTaskMain
    ' The billed assignment link uses the task's Priority_Number as its primary name and SiteGUID
    ' as its site field. It goes through the BilledAssignmentGeneralTaskAssoc table.
    With HelperSettings
      .SourceSchema = schema
      .Displays.InsertUpdate = "GeneralTask.InsertUpdate"
      .Displays.ListClass = New Cairs.Common.Display.Keys.GeneralTask.DisplayList
      ' BilledAssignment settings 
      Dim BilledAssociation As New CairsSchema.BilledAssignmentGeneralTaskAssoc
      .BilledAssignmentAssocSchema = BilledAssociation
      .BilledAssignmentPrimaryNameField = schema.Fn(CairsSchema.GeneralTaskMain.Fields.Priority_Number, False)
      .BilledAssignmentSiteNameField = schema.Fn(CairsSchema.GeneralTaskMain.Fields.SiteGUID, False)
    End With
    Return HelperSettings
  End Function 'Settings

  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
    ' Keys are compared as exact strings. Three keys only swap the display list class given to
    ' DoList, and two need their own query. Any other key falls through to the base handling.
    Select Case p_modelState.ActionKey
      Case Is = "GeneralTask.LIST.ByOrder"
        DoList(p_modelState, New Cairs.Common.Display.Keys.GeneralTaskOrderList.DisplayList, True)
      Case Is = "GeneralTask.LIST.SingleTaskByOrder"
        DoList(p_modelState, New Cairs.Common.Display.Keys.GeneralTaskOrderList.DisplayListSingleTask, True)
      Case Is = "GeneralTask.LIST.Notes"
        DoList(p_modelState, New Cairs.Common.Display.Keys.GeneralTaskNotes.DisplayMenuList, True)
      Case Is = "GeneralTask.LIST.OpenNewWorkOrder"
        DoListForNewWorkOrder(p_modelState)
      Case Is = "GeneralTask.LIST.SelectForWorkOrder"
        DoListSelectForWorkOrder(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  Private Sub DoListSelectForWorkOrder(p_modelState As ModelState)
    Dim dis As New Cairs.Common.Display.Keys.GeneralTask.DisplayWorkOrderSelect
    DoList(p_modelState, dis, True)
  End Sub

  ''' <summary>
  ''' Lists the general tasks of the given record together with their billing accounts 
  ''' for opening a new work order.
  ''' </summary>
  ''' <param name="p_modelState"></param>
  Private Sub DoListForNewWorkOrder(p_modelState As ModelState)
    ' A helper of its own is built here instead of going through the base class, so the raw query
    ' below can be sent as is.
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)

    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim dbCmd As DbCommand

    Dim schema As New SchemaForNewWorkOrder

    ' The derived table ActiveAccounts joins billed assignments to their account rows and billing
    ' accounts. It keeps rows whose type is customer billing or null, that have an entity GUID,
    ' and whose averable and customer-requested-service-date columns are null. It is left-joined
    ' to tasks where Priority_Number equals its Item_Number_or_Name, so a task with no match still
    ' appears with a null AccountGuid. The customer billing type is written into the text as an
    ' integer. The trailing WHERE is completed by the next expression.
    cmdBuilder.AddRawSQLText(String.Format("SELECT {0}, {1}, {2}, 
        {3}, {4}, {5} as {6}
        from {7} 
                LEFT JOIN (SELECT {8}, {9} as {10}
                    FROM {11} LEFT OUTER JOIN {12} ON {13}={14}
                    LEFT OUTER JOIN {15} ON {16}={17}
                    WHERE ({18} = {19} OR {20} IS NULL) AND 
                    ({21} IS NOT NULL) AND ({22} IS NULL) AND
                    ({23} IS NULL)) AS {24} ON {25} = {26}

        WHERE ", _
    schema.generalTaskMain.Fn(CairsSchema.GeneralTaskMain.Fields.ExternalOrderGuid, True), schema.generalTaskMain.Fn(CairsSchema.GeneralTaskMain.Fields.SiteGUID, True), schema.generalTaskMain.Fn(CairsSchema.GeneralTaskMain.Fields.Priority_Number, True), _
    schema.generalTaskMain.Fn(CairsSchema.GeneralTaskMain.Fields.AssociatedOrderNumber, True), schema.generalTaskMain.Fn(CairsSchema.GeneralTaskMain.Fields.AssociatedSite, True), schema.ActiveAccounts_AccountGuid, schema.AccountGuid, _
    schema.generalTaskMain.TableName, schema.BilledAss.Fn(CairsSchema.BilledAssignment.Fields.BilledAssBillingAcctGuid, True), schema.BillingAccount.Fn(CairsSchema.BillingAccount.Fields.GUID, True), schema.AccountGuid _
    , schema.BilledAss.TableName, schema.BilledAssAccnt.TableName, schema.BilledAss.Fn(CairsSchema.BilledAssignment.Fields.BilledAssignmentGUID, True), schema.BilledAssAccnt.Fn(CairsSchema.BilledAssignmentAccounts.Fields.BilledAssAcctsAssBAGuid, True) _
     , schema.BillingAccount.TableName, schema.BilledAssAccnt.Fn(CairsSchema.BilledAssignmentAccounts.Fields.BilledAssAcctsAssBillAfterGuid, True), schema.BillingAccount.Fn(CairsSchema.BillingAccount.Fields.GUID, True), schema.BilledAss.Fn(CairsSchema.BilledAssignment.Fields.BilledAssBAType, True), Convert.ToInt32(BilledAssignmentType.CustomerBilling) _
     , schema.BilledAss.Fn(CairsSchema.BilledAssignment.Fields.BilledAssBAType, True), schema.BilledAssAccnt.Fn(CairsSchema.BilledAssignmentAccounts.Fields.BilledAssAcctsAssEntityGuid, True), schema.BilledAssAccnt.Fn(CairsSchema.BilledAssignmentAccounts.Fields.BilledAssAcctAverable, True) _
     , schema.BilledAss.Fn(CairsSchema.BilledAssignment.Fields.BilledAssCustRequestServDate, True), schema.ActiveAccounts, schema.generalTaskMain.Fn(CairsSchema.GeneralTaskMain.Fields.Priority_Number, True), schema.ActiveAccountsItem_Number_or_Name))
    ' Only tasks whose ExternalOrderGuid matches the record GUID from the HashTable are returned.
    ' That value is converted with GuidHelper.ObjectToGuid and sent as a Guid parameter.
    cmdBuilder.AddSQLExpression(schema.generalTaskMain.Fn(CairsSchema.GeneralTaskMain.Fields.ExternalOrderGuid, True), "=", _
       GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID")), DbType.Guid)

    dbCmd = cmdBuilder.BuildDbCommand(True)
    ' Uses the same timeout setting as the display builder, since the nested joins can run longer
    ' than a plain list.
    dbCmd.CommandTimeout = DisplayBuilder.CommandTimeout
    Dim ds As DataSet = daoHelper.DB.ExecuteDataSet(dbCmd)

    ' The first result table is renamed to the GeneralTaskMain table name, so callers can look it
    ' up the same way as a normal task list.
    ds.Tables(0).TableName = schema.generalTaskMain.TableName
    ' The result goes back to the caller through the model state rather than a return value.
    p_modelState.HashTable("DataSet") = ds
  End Sub

  ''' <summary>
  ''' Holds the schema objects and alias strings the new work order query uses.
  ''' ActiveAccounts_AccountGuid and ActiveAccountsItem_Number_or_Name must stay equal to
  ''' ActiveAccounts plus a dot plus the column alias, or the outer SELECT and join stop matching
  ''' the derived table.
  ''' </summary>
  Private Class SchemaForNewWorkOrder
    Public Assignment As New CairsSchema.Assignment

    Public CrossConnect As New CairsSchema.CrossConnect
    Public BilledAss As New CairsSchema.BilledAssignment
    Public BilledAssAccnt As New CairsSchema.BilledAssignmentAccounts
    Public BillingAccount As New CairsSchema.BillingAccount
    Public ActiveAccounts As String = "ActiveAccounts"
    Public ActiveAccounts_AccountGuid As String = "ActiveAccounts.AccountGuid"
    Public ActiveAccountsItem_Number_or_Name As String = "ActiveAccounts.Item_Number_or_Name"
    Public AccountGuid As String = "AccountGuid"
    Friend generalTaskMain As New CairsSchema.GeneralTaskMain
  End Class

  Protected Overrides Sub DoInsert(p_modelState As ModelState)
    Dim schema As New CairsSchema.GeneralTaskMain
    ' Generate the number here as the name causes unique problems in system with several users.
    Dim primaryDataTable As DataTable = DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables(schema.TableName)
    Dim row As DataRow
    For Each row In primaryDataTable.Rows
      Dim primaryValue As String = StringManip.ObjectToString(row(schema.Fn(CairsSchema.GeneralTaskMain.Fields.Priority_Number, False)))
      ' For example, a row with an empty number or the text "Automatic By Setting" gets a newly
      ' generated General_Task number. A row already holding a user-typed number keeps it.
      If primaryValue = String.Empty OrElse primaryValue = "Automatic By Setting" Then
        Dim generateNumber As String = StandardActions.GenerateNumber(DTO.Table.AutoNumberSchema.Component.General_Task)
        row(schema.Fn(CairsSchema.GeneralTaskMain.Fields.Priority_Number, False)) = generateNumber
      End If

    Next

    ' Numbers are assigned before this branch, so both paths insert rows that already have them.
    ' The base insert runs only when the order package handling returns False.
    If Not DoInsert_ManageOrderPackageComponentAssoc(p_modelState, CairsSchema.GeneralTaskMain.Fields.SiteGUID.ToString, _
      CairsSchema.WorkPackage.Fields.PackageComponentsAssocOrderNumberID, True) Then

      MyBase.DoInsert(p_modelState)
    End If


  End Sub

  Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)
    ' Records whether general task auto numbering is on under the "Automatic By Setting" key
    ' before the base begin step runs.
    Dim autoVer As Boolean = StandardActions.IsAutoNumberEnabled(DTO.Table.AutoNumberSchema.Component.General_Task)
    p_modelState.HashTable("Automatic By Setting") = autoVer

    MyBase.DoInsertBegin(p_modelState)
  End Sub

  Protected Overrides Sub DoDelete(p_ModelState As ModelState)
    Dim deleteGTIDs As New List(Of GeneralTaskMain.DTOBasic)
    Dim gtBAAssoc As New BilledAssignmentGeneralTaskAssoc.SchemaCustom
    ' The billing cleanup runs with an empty list and the task association schema before the rows
    ' are deleted by the base class.
    BillingEndDateManager.DeleteGenericTypeItem(p_ModelState, deleteGTIDs, gtBAAssoc)

    MyBase.DoDelete(p_ModelState)
  End Sub
End Class 'GeneralTask

''' <summary>
''' Same construction pattern as GeneralTask, with no custom action keys. General_Task_Status is its
''' billed assignment primary name, and no association schema is set.
''' </summary>
Public Class GeneralTaskStatus
  Inherits DAOBase

  Public Sub New()
    MyBase.New(Settings())
  End Sub 'New

  Private Shared m_actionClass As Cairs.Common.Actions.GeneralTaskStatus

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.GeneralTaskStatus
    Dim HelperSettings As New DAOBaseHelper( _
                    m_actionClass, _
                    "General Task Status")

    Dim schema As New CairsSchema.GeneralTaskStatus
    With HelperSettings
      .SourceSchema = schema
      .Displays.InsertUpdate = "GeneralTaskStatus.InsertUpdate"
      .Displays.ListClass = New Cairs.Common.Display.Keys.GeneralTaskStatus.DisplayList
      ' BilledAssignment settings 
      .BilledAssignmentPrimaryNameField = schema.Fn(CairsSchema.GeneralTaskStatus.Fields.General_Task_Status, False)
    End With
    Return HelperSettings
  End Function 'Settings

End Class 'GeneralTaskStatus

''' <summary>
''' Same pattern as GeneralTaskStatus, using General_Task_Type as the billed assignment primary
''' name.
''' </summary>
Public Class GeneralTaskType
  Inherits DAOBase

  Public Sub New()
    MyBase.New(Settings())
  End Sub 'New

  Private Shared m_actionClass As Cairs.Common.Actions.GeneralTaskType

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.GeneralTaskType
    Dim HelperSettings As New DAOBaseHelper( _
                    m_actionClass, _
                    "General Task Type")

    Dim schema As New CairsSchema.GeneralTaskType
    With HelperSettings
      .SourceSchema = schema
      .Displays.InsertUpdate = "GeneralTaskType.InsertUpdate"
      .Displays.ListClass = New Cairs.Common.Display.Keys.GeneralTaskType.DisplayList

      ' BilledAssignment settings 
      .BilledAssignmentPrimaryNameField = schema.Fn(CairsSchema.GeneralTaskType.Fields.General_Task_Type, False)
    End With
    Return HelperSettings
  End Function 'Settings

End Class 'GeneralTaskType
