' Menu form listing general error log entries, from which the user can open an entry in a details
' form, delete one entry or clear the whole log; new records cannot be created. Two views, System
' and Message, use the same list action. When one of them was the last view loaded, the tree
' switches to a ".Summary" list action and takes grouping keys and child bands from the base
' class, while other views skip those steps. Delete and Clear each build a model state with their
' action key, pass it to the controller and then reload the list. Date_Time is shown without
' seconds in every band that has it.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.Common

Public Class Frm_SettingsServiceExceptionLogGenMenu
    Inherits CAIRSMenuSummaryTreeForm

    Private m_lastViewKey As String

    ''' <summary>
    ''' Fills the view names from the schema field names before the first instance is built, so
    ''' GetSettings, SetViews and every Select Case below compare against the same strings.
    ''' </summary>
    Shared Sub New()
        mc_System = Common.Schema.ServiceExceptionLog.Fields.System.ToString
        mc_Message = Common.Schema.ServiceExceptionLog.Fields.Message.ToString
    End Sub


    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Menu Setup"
    Private Shared Function GetSettings() As MenuListHelper
        Dim helper As MenuListHelper = New MenuListHelper
        Dim imageListUsed As ImageList

        helper.BannerImage = My.Resources.Images.General_Error_Log_16
        helper.Caption = "General Error Log"
        imageListUsed = New ImageList()
        imageListUsed.TransparentColor = Drawing.Color.Transparent
        imageListUsed.Images.Add("delete", My.Resources.Images.Service_Log_Delete_16)
        helper.ImageList = imageListUsed

        helper.ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem(Common.Actions.ServiceExceptionLog.DELETE, 0, Nothing)
        helper.ActionItems.List = New MenuListHelper.MenuActions.ActionItem(Common.Actions.ServiceExceptionLog.LIST, 1, Nothing)

        'Fill the listview with what you want to look at 
        helper.ViewList.Add(mc_System)
        helper.ViewList.Add(mc_Message)

        Return helper
    End Function

    Public Overrides Sub SetDefaultActions()
        MyBase.SetDefaultActions()
        SetAction(Common.Actions.ServiceExceptionLog.Clear, True, 0, "Clear all errors")
        SetAction(Common.Actions.ServiceExceptionLog.DELETE, False, 0, "Delete log")
    End Sub

    Private Shared mc_System As String
    Private Shared mc_Message As String


    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        ' With testOnly set, reports that views exist without registering them.
        If testOnly Then
            Return True
        End If

        'Set your view here with what you want to look at 
        SetView(mc_System, mc_System)
        SetView(mc_Message, mc_Message)
        Return True
    End Function
#End Region

#Region "Tree Setup"
    ''' <summary>
    ''' Handle view grouping
    ''' </summary>
    ''' <param name="columnName">The column clicked</param>
    ''' <remarks></remarks>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' Both named views and the simple list load the same list action; they differ only later,
        ' where m_lastViewLoaded is checked.
        Select Case columnName

            Case SimpleListKey
                InitForm(Actions.ServiceExceptionLog.List)

            Case mc_System, mc_Message  'call your actions list here
                InitForm(Actions.ServiceExceptionLog.List) 'this one has the views on it...and the group by is not really used here
            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select
    End Sub

    Protected Overrides Function LoadTreeData_AfterLoad(treeController As ControlUtilities.GridTreeController.UniqueGridTreeController) As Boolean
        ' Applied after every load and to each band with a Date_Time column, so both flat and
        ' grouped layouts show the time without seconds.
        Me.SetTimeFormatForCorrectBand()
        Return MyBase.LoadTreeData_AfterLoad(treeController)
    End Function

    Private Sub SetTimeFormatForCorrectBand()
        Dim roll As BandEnumerator

        ' Walks all bands, for example a primary band plus one child band; bands without Date_Time
        ' are left untouched.
        roll = Me.grdPickList.UltraGrid.DisplayLayout.Bands.GetEnumerator
        While roll.MoveNext
            Dim band As UltraGridBand = roll.Current

            If band.Columns.Exists(Common.Schema.ServiceExceptionLog.Fields.Date_Time.ToString()) Then
                SetDateTimeFormat(band)
            End If
        End While
    End Sub

    Private Sub SetDateTimeFormat(band As UltraGridBand)
        ' Twelve-hour clock with AM/PM, showing minutes but not seconds.
        band.Columns(Common.Schema.ServiceExceptionLog.Fields.Date_Time.ToString()).Format = "MM/dd/yyyy hh:mm tt"
    End Sub

    ''' <summary>
    ''' What column do you use (from selection of ViewGroupsList), override in child classes
    ''' </summary>
    ''' <param name="viewGroupName">Name chosen from ViewList</param>
    ''' <returns>The column name that you will be sorting on.</returns>
    ''' <remarks></remarks>
    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        ' The view names were set equal to the field names, so each named view maps to its own
        ' column.
        Select Case viewGroupName

            Case mc_System  'call your actions list here
                Return Common.Schema.ServiceExceptionLog.Fields.System.ToString
            Case mc_Message  'call your actions list here
                Return Common.Schema.ServiceExceptionLog.Fields.Message.ToString
            Case Else
                Return MyBase.ViewGroupRelatedColumn(viewGroupName)
        End Select
    End Function

    Protected Overrides Function CreateTreeController(listActionKey As String) As ControlUtilities.GridTreeController.UniqueGridTreeController

        Dim treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

        treeController = MyBase.CreateTreeController(listActionKey)
        ' Set on every controller this form creates; CreateTreeControllerChildBands sets it again
        ' on the controller it receives.
        treeController.UseSearchOnDemand = True
        Return treeController
    End Function

    Protected Overrides Function CreateTreeController_DetermineListAction(listActionKey As String) As String
        ' For the System and Message views the list action becomes LIST plus ".Summary"; for any
        ' other view, including the simple list, the key passed in is returned unchanged.
        Select Case Me.m_lastViewLoaded

            Case mc_System, mc_Message
                Return Common.Actions.ServiceExceptionLog.LIST & ".Summary"
        End Select

        Return listActionKey
    End Function

    Protected Overrides Sub AfterTreeDataLoaded()

        ' The base post-load work runs only for the grouped views, while the search control is
        ' initialised for every view.
        Select Case Me.m_lastViewLoaded

            Case mc_System, mc_Message
                MyBase.AfterTreeDataLoaded()
            Case Else
        End Select

        'the single tree 'the plus shows up
        Me.GridSearchControl1.InitControl(TreeControllerForForm, True)

    End Sub

    Public Overrides Sub LoadTreeData_AddGroupByFieldKey(ByVal customSearch As List(Of Unique.Utilities.UniqueModelStateItem))

        ' Group-by keys are added to the custom search only for the System and Message views, so
        ' other views load without grouping.
        Select Case Me.m_lastViewLoaded
            Case mc_System, mc_Message
                MyBase.LoadTreeData_AddGroupByFieldKey(customSearch)
            Case Else

        End Select

    End Sub

    Protected Overrides Sub CreateTreeControllerChildBands(treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        treeController.UseSearchOnDemand = True

        ' Child bands come from the base only for the grouped views; the check below then works on
        ' whatever child bands the controller has.
        Select Case Me.m_lastViewLoaded

            Case mc_System, mc_Message
                MyBase.CreateTreeControllerChildBands(treeController)

            Case Else

        End Select



        ' Only the first child band's parent-row search columns get model state keys; with no
        ' child band this step is skipped.
        If treeController.PrimaryBand.HasChildBand Then
            Dim childBand As ControlUtilities.GridTreeController.ZenleMexBand

            childBand = treeController.PrimaryBand.ChildBandList(0)
            Me.LoadTreeData_AddModelStateKeys(childBand.ParentRowSearchColumns)
        End If
    End Sub
#End Region

#Region "Menu Actions - Do Action"
    Public Overrides Sub DoAction(ByVal actionKey As String)
        ' Any other action key is ignored here; there is no fallback to the base DoAction.
        Select Case actionKey
            Case Common.Actions.ServiceExceptionLog.DELETE
                DeleteTheSelectedRecord()
            Case Common.Actions.ServiceExceptionLog.Clear
                ClearAllRecords()
        End Select
    End Sub

#End Region

#Region "Regular List Form Methods"


    Protected Overrides Sub EditSelectedRecord()
        ' With nothing selected the message is shown, and the check below then finds no row, so
        ' nothing opens.
        If Not (SelectedRowsInGrid() > 0) Then
            DisplayMessage.ShowMessage("Please select a record to open.", MsgBoxStyle.Information, Nothing)
        End If

        ' Opens only when exactly one data row is selected; a group-by row or a multiple selection
        ' opens nothing.
        If grdPickList.UltraGrid.Selected.Rows.Count = 1 AndAlso _
            grdPickList.UltraGrid.Selected.Rows(0).IsDataRow Then

            Dim termGuid As Guid = grdPickList.UltraGrid.Selected.Rows(0).Cells("GUID").Value
            Dim editForm As FrmGenericEditMain = CreateNewEditForm()

            ' Call the show form method in the generic edit main class, 
            ' passing the Guid of the row clicked on
            editForm.ShowForm(termGuid)
        End If

    End Sub

    Protected Overrides Sub CreateNewRecord()
        DisplayMessage.ShowMessage("New records cannot be created for this action.", MsgBoxStyle.Information, Nothing)
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The details form gets this form's callback and ExecuteDeleteRecord, so a delete started
        ' there goes through the same confirmation and controller call.
        Return New Frm_SettingsServiceExceptionDetailsGenMenu(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

#Region "Menu Actions"

    Private Sub ClearAllRecords()
        Dim reply As DialogResult
        Dim text As String
        Dim model As Unique.Utilities.ModelState
        Dim deleted As Integer

        text = "This will delete all records in the " & m_Settings.Caption
        ' Button2 makes No the default, so pressing Enter does not clear the log.
        reply = DisplayMessage.Show(text & " are you sure you want to continue?", _
            "Delete all error logs?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
            MessageBoxDefaultButton.Button2)
        If reply = Windows.Forms.DialogResult.Yes Then
            model = New Unique.Utilities.ModelState(Common.Actions.ServiceExceptionLog.Clear)
            WinController.TransferControl(model)
            ' The controller leaves the deleted count under "ReturnValue"; for example, 0 gives
            ' "No records to clear" and 5 gives "5 records cleared".
            deleted = CInt(model.HashTable("ReturnValue"))
            If deleted = 0 Then
                DisplayMessage.Show("No records to clear", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                DisplayMessage.Show(deleted.ToString() & " records cleared", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' The list reloads after a confirmed Clear even when nothing was deleted.
            MyBase.LoadData()
        End If
    End Sub

    Private Sub DeleteTheSelectedRecord()

        ' The first selected row must be a data row; a selected group-by row leads to the "select
        ' a record" message.
        If SelectedRowsInGrid > 0 AndAlso grdPickList.UltraGrid.Selected.Rows(0).IsDataRow Then
            If SelectedRowsInGrid > 1 Then
                DisplayMessage.Show("Please select one record at a time to delete.", "Delete " + m_Settings.Caption, MessageBoxButtons.OK)
                Exit Sub
            End If

            Dim termGuid = SelectedGuidInRow(0)


            ' The list is re-initialised only when the delete succeeded; with showWarning set to
            ' True, the user must confirm first.
            If ExecuteDeleteRecord(termGuid, Me, True) Then
                InitForm()
            End If
        Else
            DisplayMessage.ShowMessage("Please select a record to delete and then try again.", _
                                       MsgBoxStyle.Information, "Delete Record")
        End If
    End Sub

    Protected Overrides Function ExecuteDeleteRecord(recordGuid As Guid, ownerForm As Form, _
                         Optional showWarning As Boolean = True) As Boolean


        ' With showWarning False, the delete is sent without asking.
        If showWarning Then
            If DisplayMessage.Show("Are you sure you want to delete the selected " + LCase(m_Settings.Caption) + "?", _
                                    "Delete " + m_Settings.Caption, _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return False
            End If

        End If
        Dim rtn As Boolean
        Dim model As Unique.Utilities.ModelState = New Unique.Utilities.ModelState(Common.Actions.ServiceExceptionLog.DELETE)
        ' The record is identified only by its GUID, stored under the key "GUID".
        model.HashTable.Add("GUID", recordGuid)

        rtn = WinController.TransferControl(model, Me, True)

        ' The return value is the controller's success flag; False is also returned when the user
        ' declines.
        Return rtn
    End Function
#End Region

#End Region

#Region "Possible Customization Actions Group"
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim group As Common.Actions.ActionSecurityGroup
        Dim mainAction As Common.Actions.ServiceExceptionLog
        Dim subAction As Common.Actions.ServiceExceptionLog

        mainAction = New Common.Actions.ServiceExceptionLog
        ' The group is built around one ServiceExceptionLog action instance, and a second instance
        ' is added as an action class labelled "General Error Log".
        group = New Common.Actions.ActionSecurityGroup(mainAction)
        subAction = New Unique.CAIRS.Common.Actions.ServiceExceptionLog

        group.AddActionClass(subAction, "General Error Log")

        Return group
    End Function
#End Region

    Public Overrides ReadOnly Property IncludeBasicView As Boolean
        Get
            ' False tells the base class to leave out its basic view for this form.
            Return False
        End Get
    End Property


End Class
