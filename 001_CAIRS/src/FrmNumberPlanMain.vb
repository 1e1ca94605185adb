' Hosts the edit window for one number plan and opens its related lists inside it as MDI children.
' GetSettings is Shared and builds a toolbar with a "Show" group of view buttons and a "Numbers"
' group of range buttons. ManageCustomActions sends each tool key to a Show method or a range
' action, and passes unknown keys to the base. Most child lists are created on first use, loaded
' with the plan's GUID and then reused, while the assigned and available lists toggle open and
' closed. Range changes need a saved record, go through FrmNumberPlanManageRange, and on OK reload
' whichever number lists are open.
Imports Unique
Imports Unique.CoreBase
Imports Unique.CoreBase.Formatting
Imports Unique.Utilities
Imports Unique.Utilities.ConvHelper
Imports Unique.Utilities.UniqueComparableTemplate
Imports Unique.UtilityBase
Imports Unique.Meta
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.ClientFacade
Imports CAIRS.My.Resources

Imports CAIRS.ControlUtilities.Xml
Imports Unique.CAIRS.DAO
Imports Unique.ListUtilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.CustomUserControls

Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports CustomToolHelper = CAIRS.ControlUtilities.UltraToolbar.ToolHelper

Public Class FrmNumberPlanMain
  Inherits FrmGenericEditMain

  ''' <summary>
  ''' Tool keys that GetSettings registers and ManageCustomActions matches against e.Tool.Key. A key
  ''' must be the same string in both places.
  ''' </summary>
  Private Class CustomKeys

#Region "View Details"
    Public Const ViewDetails As String = "ViewDetails"
    Public Const ViewSites As String = "ViewSites"
    Public Const ViewSwitch As String = "ViewSwitches"

    Public Const ViewNumbers As String = "ViewNumbers"
    Public Const ViewAllNumbers As String = "ViewAllNumbers"
    Public Const ViewAvailableNumbers As String = "ViewAvailableNumbers"
    Public Const ViewAssignedNumbers As String = "ViewAssignedNumbers"

    Public Const ViewAlternateRanges As String = "ViewAlternateRanges"

    Public Const Numbers As String = "Numbers"
    Public Const AddNumberRange As String = "AddNumberRange"
    Public Const ModifyNumberRange As String = "ModifyNumberRange"
    Public Const DeleteNumberRange As String = "DeleteNumberRange"
#End Region

  End Class

  Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
    ' GetSettings must be Shared because it is evaluated inside the MyBase.New argument list,
    ' before the instance exists. The four strings are the insert-begin, insert, select and update
    ' action keys for the base edit form.
    MyBase.New(p_callBack, "NumberPlan.INSERT.BEGIN", "NumberPlan.INSERT", "NumberPlan.SELECT", "NumberPlan.UPDATE", deleteFunction, GetSettings(displayOption))
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
  End Sub

  Private Shared Function GetSettings(ByVal displayOption As Long) As ToolHelper
    '---------------------------------------------
    '   Define toolbar
    '---------------------------------------------
    Dim settingsToolHelper = New ToolHelper("Number Plan")
    settingsToolHelper.FormDisplayOptions = displayOption

    '---------------------------------------------
    '   Begin Layout
    '---------------------------------------------
    settingsToolHelper.BeginNewGroup()

    ' Each button added between BeginNewGroup and FinishNewGroup lands in that group. The view
    ' buttons are state buttons passed "StaySelected"; the range buttons further down are plain
    ' buttons.
    settingsToolHelper.AddStateButtonTool(CustomKeys.ViewDetails, "General", Images.dial_plan_32, , Nothing, "StaySelected")
    settingsToolHelper.AddStateButtonTool(CustomKeys.ViewSites, "Sites", Images.Sites_32, , Nothing, "StaySelected")
    settingsToolHelper.AddStateButtonTool(CustomKeys.ViewSwitch, "Switches", Images.Switch_32, , Nothing, "StaySelected")
    'numbers
    settingsToolHelper.AddStateButtonTool(CustomKeys.ViewAllNumbers, "All Numbers", Images.dial_plan_32, , Nothing, "StaySelected")
    settingsToolHelper.AddStateButtonTool(CustomKeys.ViewAlternateRanges, "Alternate Number Ranges", Images.UCE_DialCodes_32, , Nothing, "StaySelected")

    '---------------------------------------------
    '   Finished with Layout
    '---------------------------------------------
    settingsToolHelper.FinishNewGroup("Show", "Show")
    '---------------------------------------------
    '   Begin Numbers
    '---------------------------------------------
    settingsToolHelper.BeginNewGroup()

    settingsToolHelper.AddButtonTool(CustomKeys.AddNumberRange, "Add Number Range", Images.Number_32)
    settingsToolHelper.AddButtonTool(CustomKeys.ModifyNumberRange, "Modify Number Range", Images.Number_32)
    settingsToolHelper.AddButtonTool(CustomKeys.DeleteNumberRange, "Delete Number Range", Images.Number_32)

    '---------------------------------------------
    '   Finished with Layout
    '---------------------------------------------
    settingsToolHelper.FinishNewGroup(CustomKeys.Numbers, CustomKeys.Numbers)


    ' Marks the "General" state button as the details view for the helper.
    settingsToolHelper.ViewDetailsStateToolKey = CustomKeys.ViewDetails
    Return settingsToolHelper
  End Function

  Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    ' ViewAllNumbers and ViewNumbers share one handler. Any key not listed here goes to the base
    ' handler.
    Select Case e.Tool.Key
      Case CustomKeys.ViewDetails
        ShowDetailsFromRibbon()
      Case CustomKeys.ViewSites
        ShowSites()
      Case CustomKeys.ViewSwitch
        ShowSwitches()
      Case CustomKeys.ViewAllNumbers, CustomKeys.ViewNumbers
        ShowAllNumbers()
      Case CustomKeys.ViewAssignedNumbers
        ShowAssignedNumbers()
      Case CustomKeys.ViewAvailableNumbers
        ShowAvailableNumbers()
      Case CustomKeys.ViewAlternateRanges
        ShowAlternateRanges()

      Case CustomKeys.AddNumberRange
        AddNumberRange()
      Case CustomKeys.ModifyNumberRange
        ModifyNumberRange()
      Case CustomKeys.DeleteNumberRange
        DeleteNumberRange()
      Case Else
        MyBase.ManageCustomActions(sender, e)
    End Select
  End Sub
  Private Sub AddNumberRange()
    ' Every range action checks TestModifyRangeAllowed first. The plan record must exist, and
    ' unsaved detail edits must be saved, or the action is dropped.
    If Not TestModifyRangeAllowed() Then Return

    Dim customMessage = New FrmNumberPlanManageRange
    ' A new dialog is made for each action and given the plan's main table and this form. Only an
    ' OK result reloads the lists.
    Dim result = customMessage.ShowAddRange(Me.DataTableNumberPlanMain, Me)
    If result = DialogResult.OK Then
      Me.ModifyNumberRange_RefreshLists()
    End If
  End Sub
  Private Sub DeleteNumberRange()
    If Not TestModifyRangeAllowed() Then Return

    Dim customMessage = New FrmNumberPlanManageRange
    Dim result = customMessage.ShowDeleteRange(Me.DataTableNumberPlanMain, Me)
    If result = DialogResult.OK Then
      Me.ModifyNumberRange_RefreshLists()
    End If
  End Sub
  Private Sub ModifyNumberRange()
    If Not TestModifyRangeAllowed() Then Return

    Dim customMessage = New FrmNumberPlanManageRange
    Dim result = customMessage.ShowModifyRange(Me.DataTableNumberPlanMain, Me)
    If result = DialogResult.OK Then
      Me.ModifyNumberRange_RefreshLists()
    End If
  End Sub
  Private Sub ModifyNumberRange_RefreshLists()
    ' Only number lists that are open right now are reloaded. The all-numbers list reloads by the
    ' plan GUID; the assigned and available lists reload through their tree controllers.
    If Me.FrmNumberPlanNumbersDetails IsNot Nothing Then
      Me.FrmNumberPlanNumbersDetails.LoadListAsync(Me.m_frmDetails.GuidFieldValue)
    End If
    If Me.m_frmAssigned IsNot Nothing Then
      Me.m_frmAssigned.TreeController.ReloadData()
    End If
    If Me.m_frmAvailable IsNot Nothing Then
      Me.m_frmAvailable.TreeController.ReloadData()
    End If
  End Sub
  Private Function TestModifyRangeAllowed() As Boolean
    ' The record check runs first, then the check for unsaved detail changes. Answering No, or a
    ' failed SaveAll, returns False. Example: details are edited, the user clicks Yes and
    ' SaveAll(False) succeeds, so True is returned and the form stays open.
    If Not MyBase.RecordExistsVerification Then
      Return False
    End If
    'sort out changes in detail form
    If m_frmDetails IsNot Nothing AndAlso m_frmDetails.HasChanges Then
      If DisplayMessage.Show("Before adding/changing/deleting number plan listings, all changes must be saved." + ControlChars.CrLf + _
                             "Would you like to save changes now?", "Save changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
        If Not SaveAll(False) Then
          Return False
        End If
      Else
        Return False
      End If
    End If
    Return True
  End Function
#Region " Child Forms "
#Region " Numbers "
  Private Sub ShowSites()
    ' The sites list is created, parented and loaded once, then reused; ShowSubForm runs on every
    ' click.
    If Me.m_frmSites Is Nothing Then
      Me.m_frmSites = New FrmGenericSiteListAssoc(New NumberPlan)
      Me.m_frmSites.MdiParent = Me
      Me.m_frmSites.LoadListAsync(Me.GuidFieldValue)
    End If
    Me.ShowSubForm(Me.m_frmSites)
  End Sub
  Private Sub ShowSwitches()
    If Me.m_frmSwitches Is Nothing Then
      Dim actionSet = New UniqueActionSet(New NumberPlanSwitchAssoc(), "Selected Switches")
      Me.m_frmSwitches = New FrmGenericListDetails(actionSet, True, True)

      ' Both handlers are attached before the load starts, so that every row added and cell edited
      ' in the switch list goes through them.
      AddHandler Me.m_frmSwitches.AfterRowAdded, AddressOf Me.AfterRowAdded_Switches
      AddHandler Me.m_frmSwitches.BeforeCellUpdated, AddressOf ValidateDialLength_Switches
      Me.m_frmSwitches.FormDisplayOption = Me.FormDisplayOption
      Me.m_frmSwitches.MdiParent = Me
      Me.m_frmSwitches.LoadListAsync(Me.GuidFieldValue)
    End If
    Me.ShowSubForm(Me.m_frmSwitches)
  End Sub
  Private Sub AfterRowAdded_Switches(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs)
    ' A new switch row gets this plan's GUID in NumberPlanGUID, which ties it to the plan being
    ' edited.
    e.rowManagerForNewRow.UpdateFieldIfFound(NumberPlanSwitchAssociation.Fields.NumberPlanGUID.ToString, Me.GuidFieldValue)
  End Sub
  Private Sub ValidateDialLength_Switches(sender As Object, e As UniqueGridTreeController.BeforeCellUpdateEventArgs)
    If e.UltraGridArgs.Cell.Column.Key = NumberPlanSwitchAssociation.Fields.Dial_Length_In_Switch.ToString Then
      Dim dialLength = TryInteger(e.UltraGridArgs.NewValue, 0)

      ' The accepted range is 4 to 10 inclusive. A value of 3 or 11 shows the message and cancels
      ' the cell update, while 4 and 10 are kept. Only the Dial_Length_In_Switch column is
      ' checked.
      If dialLength < 4 OrElse dialLength > 10 Then
        MsgBox("Dial Length in switch an not be any smaller than 4 or larger than 10 digits long.", , "Invalid dial length")
        e.UltraGridArgs.Cancel = True
      End If
    End If
  End Sub
  Private Sub ShowAllNumbers()
    If Not MyBase.RecordExistsVerification Then
      Return
    End If

    If Me.FrmNumberPlanNumbersDetails Is Nothing Then
      Me.FrmNumberPlanNumbersDetails = New FrmNumberPlanNumbersDetails()
      Me.FrmNumberPlanNumbersDetails.LoadListAsync(Me.m_frmDetails.GuidFieldValue)
      Me.FrmNumberPlanNumbersDetails.MdiParent = Me
    End If
    Me.ShowSubForm(Me.FrmNumberPlanNumbersDetails)
  End Sub


  Private Sub ShowAssignedNumbers()
    ' A second click while the list is open fades it out, and FadeOut's ByRef argument clears the
    ' field, so the next click builds and loads a new list.
    If Not Me.m_frmAssigned Is Nothing Then
      Me.FadeOut(Me.m_frmAssigned)
    Else
      Dim dtDialPlanMain = Me.m_frmDetails.DataSetInModel.Tables("NumberPlanMain")
      Me.m_frmAssigned = New FrmNumberPlanAssignedNumbers(Me.m_Toolbar.SettingsToolHelper.FormDisplayOptions, dtDialPlanMain)
      ' If LoadData returns False, the new form is disposed and the field is reset, so the button
      ' can try again.
      If Not m_frmAssigned.LoadData(Me.m_frmDetails.GuidFieldValue) Then
        Me.m_frmAssigned.Dispose()
        Me.m_frmAssigned = Nothing
      Else
        ' MdiParent is set before FadeIn, which makes the list an MDI child, so FadeIn and
        ' StepOpacity skip the fade and the list shows at once.
        Me.m_frmAssigned.MdiParent = Me
        Me.FadeIn(Me.m_frmAssigned)
      End If
    End If
  End Sub

  Private Sub ShowAvailableNumbers()
    If Not Me.m_frmAvailable Is Nothing Then
      Me.FadeOut(Me.m_frmAvailable)
    Else
      Dim dtDialPlanMain = Me.m_frmDetails.DataSetInModel.Tables("NumberPlanMain")
      Me.m_frmAvailable = New FrmNumberPlanAvailableNumbers(Me.m_Toolbar.SettingsToolHelper.FormDisplayOptions, dtDialPlanMain)
      If Not Me.m_frmAvailable.LoadData(Me.m_frmDetails.GuidFieldValue) Then
        Me.m_frmAvailable.Dispose()
        Me.m_frmAvailable = Nothing
      Else
        Me.m_frmAvailable.MdiParent = Me
        Me.FadeIn(Me.m_frmAvailable)
      End If
    End If
  End Sub


  Private Sub ShowAlternateRanges()
    If Me.m_frmAlternateRanges Is Nothing Then
      Me.m_frmAlternateRanges = New FrmNumberPlanAlternateRangeListDetail()
      Me.m_frmAlternateRanges.MdiParent = Me
      Me.m_frmAlternateRanges.LoadListAsync(Me.m_frmDetails.GuidFieldValue)
    End If
    Me.ShowSubForm(Me.m_frmAlternateRanges)
  End Sub
#End Region
#End Region

  Friend Overloads Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
    ' call method in MDI MAIN that saves the details and its associated listing control

    If Me.m_frmDetails.HasChanges Then
      ' Details are saved first, then sites, switches and alternate ranges in that order. The
      ' first failure returns False, leaves the later forms unsaved and keeps the window open.
      If Not Me.m_frmDetails.SaveDetails(True, True) Then
        Return False
      End If
    End If

    If Not Me.SaveStandardDataForm(Me.m_frmSites) Then Return False
    If Not Me.SaveStandardDataForm(Me.m_frmSwitches) Then Return False
    If Not Me.SaveStandardDataForm(Me.m_frmAlternateRanges) Then Return False

    ' InitCallBack runs only after every save has succeeded, and before any close.
    Me.InitCallBack()

    If closeAfterSave Then
      Me.Close()
    End If
    Return True
  End Function

#Region " Datatables Accessible by this class "
  Private ReadOnly Property DataTableNumberPlanMain() As DataTable
    Get
      Return Me.m_frmDetails.DataSetInModel.Tables("NumberPlanMain")
    End Get
  End Property
#End Region


#Region " Fading sub forms "
  ''' <summary>Shows a number list in this window and fades it in (a window of its own only; an MDI child shows at once).</summary>
  Private Sub FadeIn(ByVal subForm As Form)
    ' Opacity is zeroed first only for a top-level window, so it does not show at full opacity
    ' before stepping up.
    If subForm.TopLevel Then subForm.Opacity = 0
    Me.ShowSubForm(subForm)
    Me.StepOpacity(subForm, 0, 1)
  End Sub

  ''' <summary>Fades a number list out and closes it; the field that held it is cleared, so the next click opens it again.</summary>
  Private Sub FadeOut(Of T As Form)(ByRef subForm As T)
    ' The type parameter T lets a typed field such as m_frmAssigned be passed ByRef, so clearing
    ' subForm also clears the caller's field. A form that is already disposed is not faded or
    ' closed again, but the field is still cleared.
    If subForm Is Nothing Then Return
    If Not subForm.IsDisposed Then
      Me.StepOpacity(subForm, 1, 0)
      subForm.Close()
      subForm.Dispose()
    End If
    subForm = Nothing
  End Sub

  Private Sub StepOpacity(ByVal subForm As Form, ByVal fromValue As Double, ByVal toValue As Double)
    ' Opacity is only stepped on a top-level window; an MDI child returns at once. Ten steps with
    ' a 20 ms sleep block the UI thread for about 200 ms. Example from 0 to 1: i=1 gives 0.1, i=5
    ' gives 0.5 and i=10 gives exactly 1.0.
    If Not subForm.TopLevel Then Return
    Const steps As Integer = 10
    For i As Integer = 1 To steps
      subForm.Opacity = fromValue + (toValue - fromValue) * i / steps
      subForm.Refresh()
      Threading.Thread.Sleep(20)
    Next
  End Sub
#End Region

#Region " Form variables "
  Private m_frmSites As FrmGenericSiteListAssoc
  Private m_frmSwitches As FrmGenericListDetails
  Private m_frmAllNumbersInPlan As FrmNumberPlanNumbers
  Private FrmNumberPlanNumbersDetails As FrmGenericListDetails
  Private m_frmAssigned As FrmNumberPlanAssignedNumbers
  Private m_frmAvailable As FrmNumberPlanAvailableNumbers
  Private m_frmAlternateRanges As FrmNumberPlanAlternateRangeListDetail
#End Region


End Class
