''' <summary>
''' Lists general tasks in a menu tree with eight named views that filter or regroup them. Settings
''' defines the actions, images, two dropdown management groups and the views. DoViewGrouping picks
''' which list action loads the data for a view. LoadTreeData_AddModelStateKeys turns the last
''' loaded view into an AND search group, placed ahead of the base keys. New records open in
''' frmGeneralTaskMain with this form's callback and delete routine.
''' </summary>
Public Class frmGeneralTaskMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each string is both the view name shown to the user and the key matched in DoViewGrouping
    ''' and LoadTreeData_AddModelStateKeys, so renaming one changes the matching too.
    ''' </summary>
    Private Shadows Class CustomViewList
        Public Const OpenTasks As String = "Open Tasks"
        Public Const ClosedTasks As String = "Closed Tasks"
        Public Const AllTasks As String = "All Tasks"
        Public Const TasksPastDue As String = "Tasks Past Due"
        Public Const OpenNotes As String = "Open Tasks with Notes"
        Public Const AllNotes As String = "All Tasks with Notes"
        Public Const OpenOrders As String = "All Tasks with Open Orders/Troubles"
        Public Const AllOrders As String = "All Tasks with Orders/Troubles"
    End Class

    Public Shared Function Settings() As MenuListHelper
        Dim helper As New MenuListHelper(New Unique.CAIRS.Common.Actions.GeneralTask)

        helper.BannerImage = My.Resources.Images.Task_24
        helper.Caption = "General Tasks"
        ' Image order matters: "add" is index 0 and "delete" index 1, which are the indexes given
        ' to InsertBegin and Delete below.
        Dim list As New ImageList
        list.TransparentColor = Drawing.Color.Transparent
        list.Images.Add("add", My.Resources.Images.Task_Add_16)
        list.Images.Add("delete", My.Resources.Images.Task_Delete_16)
        list.Images.Add("GeneralTaskType", My.Resources.Images.Task_24)
        helper.ImageList = list
        helper.ActionItems.InsertBegin.ImageIndex = 0
        helper.ActionItems.Delete.ImageIndex = 1

        ' Each dropdown management group wraps its own action class with a custom caption and the
        ' task banner image.
        Dim gtType As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.GeneralTaskType, Nothing)
        gtType.CustomCaption = "Manage General Tasks Types"
        gtType.ImageForBanner = My.Resources.Images.Task_24
        helper.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(gtType, 2))

        Dim gtStatus As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.GeneralTaskStatus, Nothing)
        gtStatus.CustomCaption = "Manage General Tasks Status"
        gtStatus.ImageForBanner = My.Resources.Images.Task_24
        helper.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(gtStatus, 2))

        helper.ViewList.Add(CustomViewList.OpenTasks)
        helper.ViewList.Add(CustomViewList.ClosedTasks)
        helper.ViewList.Add(CustomViewList.AllTasks)
        helper.ViewList.Add(CustomViewList.TasksPastDue)
        helper.ViewList.Add(CustomViewList.OpenNotes)
        helper.ViewList.Add(CustomViewList.AllNotes)
        helper.ViewList.Add(CustomViewList.OpenOrders)
        helper.ViewList.Add(CustomViewList.AllOrders)

        helper.ShowAllViews = True
        helper.IncludeSimpleView = False

        Return helper
    End Function

    ''' <summary>
    ''' Order views load from the by-order list, note views from the notes list, and every other
    ''' view from the standard list action.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(columnName As String)
        Select Case columnName
            Case CustomViewList.OpenOrders, CustomViewList.AllOrders
                InitForm("GeneralTask.LIST.ByOrder")
            Case CustomViewList.OpenNotes, CustomViewList.AllNotes
                InitForm("GeneralTask.LIST.Notes")
            Case Else
                InitForm(m_Settings.ActionItems.List.Key)
        End Select
    End Sub

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        ' Built fresh for each load from m_lastViewLoaded, so the filter follows whichever view
        ' was loaded last.
        Dim search As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)
        '----------------------------------------
        'SEARCH
        '----------------------------------------
        Select Case m_lastViewLoaded
            ' A task counts as open when its Close_Date is null and as closed when it is not null.
            Case CustomViewList.OpenTasks
                search.AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.GeneralTaskMain.Fields.Close_Date.ToString, " IS ", DBNull.Value, DbType.Object, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            Case CustomViewList.ClosedTasks
                search.AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.GeneralTaskMain.Fields.Close_Date.ToString, " IS NOT ", DBNull.Value, DbType.Object, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            Case CustomViewList.AllTasks

            ' Compares against today's date with the time removed, so a task due yesterday and
            ' still open matches, but one due today does not.
            Case CustomViewList.TasksPastDue
                search.AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.GeneralTaskMain.Fields.Due_Date.ToString, "<", DateTime.Now.Date, DbType.Date, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
                search.AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.GeneralTaskMain.Fields.Close_Date.ToString, " IS ", DBNull.Value, DbType.Object, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            Case CustomViewList.OpenOrders
                ' Fields are resolved through the order-list display's schema reference, so these
                ' null tests apply to that view's columns and not to the task table.
                Dim view = (New Unique.CAIRS.Common.Display.Keys.GeneralTaskOrderList.DisplayList).SchemaRef
                search.AddItemToSearch(Unique.Utilities.Search.Item.NewIsNullSearch(view.Fn(Unique.CAIRS.Common.Schema.View.GeneralTaskOrderList.Fields.Order_Trouble_Close_Date, False), True))
                search.AddItemToSearch(Unique.Utilities.Search.Item.NewIsNullSearch(view.Fn(Unique.CAIRS.Common.Schema.View.GeneralTaskOrderList.Fields.Close_Date, False), False))
            ' The "All" views and any unknown view add no filter.
            Case CustomViewList.AllOrders

            Case CustomViewList.OpenNotes
                Dim view = (New Unique.CAIRS.Common.Display.Keys.GeneralTaskNotes.DisplayMenuList).SchemaRef
                search.AddItemToSearch(Unique.Utilities.Search.Item.NewIsNullSearch(view.Fn(Unique.CAIRS.Common.Schema.View.GeneralTaskNoteList.Fields.Close_Date, False), True))
            Case CustomViewList.AllNotes

            Case Else
        End Select

        ' An empty group is not sent, so unfiltered views pass no search group at all.
        If search.HasItems Then
            customSearch.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", search))
        End If

        ' The base keys are added after the view's search group.
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
    End Sub

    Protected Overrides Function CreateNewEditForm() As CAIRS.FrmGenericEditMain
        ' The form's display option goes through to the toolbar settings of the new edit form.
        Return New frmGeneralTaskMain(AddressOf CallBack, Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Adds the status and type action classes under "Dropdown Management" to the GeneralTask
    ''' group, matching the two management groups in Settings.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim set_ As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.GeneralTask)
        set_.AddActionClass(New Unique.CAIRS.Common.Actions.GeneralTaskStatus, "Dropdown Management")
        set_.AddActionClass(New Unique.CAIRS.Common.Actions.GeneralTaskType, "Dropdown Management")
        Return set_
    End Function
End Class
