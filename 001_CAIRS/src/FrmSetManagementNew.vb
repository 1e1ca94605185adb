' Hosts one configured set device as an MDI parent. GetSettings builds the ribbon from the key
' constants, CreateDetailsForm makes the details child whose confSet most other methods read, and
' ManageCustomActions routes each ribbon click to a helper. Most helpers open a child form once,
' keep it in a field, and dispose it and clear the field when its load fails, so the next click
' tries again. Go sends pending scripts through a modal dialog. That dialog's success and failure
' events delete or re-key script rows and move _scriptStatus, and that status then decides whether
' the set is saved. Cleanup lambdas collected in m_formClosingMethods run when this form closes,
' which covers dialogs and temporary note lists still alive at that point.
Imports twcFileZipper
Imports Infragistics.Win.UltraWinToolbars
Imports System.Collections.Generic
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.SetManagementDerived
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.WorkOrders
Imports System.IO
Imports System.Data
Imports Excel = Infragistics.Documents.Excel
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinTree
Imports CAIRS.ControlUtilities
Imports Unique.DTO.Table.Switch
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CAIRS.WPF
Imports Unique.CoreBase.SqlObjects
Imports Unique.Utilities
Imports CAIRS.UICore
Imports Unique.CAIRS.Common.Actions

Partial Public Class FrmSetManagementNew
  Inherits FrmGenericEditMain

#Region " Custom Actions "
  ''' <summary>
  ''' Tool keys for the Show ribbon group. ManageCustomActions compares e.Tool.Key against these
  ''' strings, so each value must match the key that SetUpShowGroup passes when it adds the tool.
  ''' </summary>
  Friend Class ShowGroup
    Friend Const ClassName As String = "ShowGroup"
    Friend Const DeviceDetails As String = "ShowGroup.DeviceDetails"
    Public Const ActiveCalls As String = "ShowGroup.ActiveCalls"
    Friend Const Appearances As String = "ShowGroup.Appearances"
    ''' <summary>
    ''' The dotted key marks a menu item under the Appearances popup rather than a tool of its own.
    ''' </summary>
    Friend Const AppearancesSetAsPrimary As String = "ShowGroup.Appearances.SetAsPrimary"
    Friend Const ShowRelatedOrdersAndTroubles As String = "ShowGroup.ShowRelatedOrdersAndTroubles"
    Friend Const OpenNewWorkOrder As String = "ShowGroup.OpenWorkOrder"
    Friend Const OpenNewTroubleOrder As String = "ShowGroup.OpenTroubleOrder"

  End Class


  ''' <summary>
  ''' Tool keys for the Launch ribbon group, used by SetUpLaunchGroup and matched in
  ''' ManageCustomActions.
  ''' </summary>
  Friend Class LaunchGroup
    Friend Const ClassName As String = "LaunchGroup"
    Friend Const ScriptHistory As String = "LaunchGroup.ScriptHistory"
    ''' <summary>
    ''' Keep this value as it is. The same string is both the tool key and the Select Case label,
    ''' and the two must stay equal.
    ''' </summary>
    Friend Const MulitpleListngs As String = "LaunchGroup.MulitpleListngs"

  End Class

  ''' <summary>
  ''' SetUpConversionGroup and UpdateRibbon use literal strings equal to these values instead of the
  ''' constants. Changing a value here without those literals would send the click to the Case Else
  ''' branch of ManageCustomActions, and UpdateRibbon would then look up a tool key that no longer
  ''' exists.
  ''' </summary>
  Friend Class Convert
    Friend Const ClassName As String = "Convert"
    Friend Const MultilineHuntGroup As String = "Convert.MultilineHuntGroup"
    Friend Const MultilineHuntGroupMember As String = "Convert.MultilineHuntGroupMember"
    Friend Const StandardDevice As String = "Convert.StandardDevice"
    Friend Const ToCisco As String = "Convert.CiscoSet"
    Friend Const ToAs5300 As String = "Convert.AS5300Set"
  End Class

  ''' <summary>
  ''' This value has no dot, unlike the other keys. It must still equal the key that
  ''' SetUpRunTimeGroup gives the Go button.
  ''' </summary>
  Friend Class RunTime
    Friend Const ClassName As String = "RunTime"
    Friend Const Go As String = "RunTimeGo"
  End Class

  ''' <summary>
  ''' ClassName is used both as the group key in FinishNewGroup and as the key that
  ''' updateSingleSyncButton shows or hides.
  ''' </summary>
  Friend Class SingleSync
    Friend Const ClassName As String = "SingleSync"
    Friend Const SingleSetSync As String = "SingleSync.SyncSet"
  End Class

  ''' <summary>
  ''' NotesMenu is also looked up by its literal value in DoUpdateNotesButton when the icon changes,
  ''' so both places must agree.
  ''' </summary>
  Friend Class Notes
    Friend Const ClassName As String = "Note"
    Friend Const NotesMenu As String = "Note.Notes"
    Friend Const AddNote As String = "Note.Notes.Add"
    Friend Const DeleteNote As String = "Note.Notes.Delete"
  End Class

  ''' <summary>
  ''' Keys for the speed dial members menu. This group exists only on the ribbon of a SpeedDialGroup
  ''' configuration.
  ''' </summary>
  Friend Class SpeedDialMember
    Friend Const ClassName As String = "SpeedDialMember"
    Friend Const Members As String = "SpeedDialMember.Members"
    Friend Const AddMember As String = "SpeedDialMember.Members.Add"
    Friend Const DeleteMember As String = "SpeedDialMember.Members.Delete"
  End Class

#End Region

  ''' <summary>
  ''' Tools appear in the order they are added. The history button from the base class therefore
  ''' sits between Calls and Appearances.
  ''' </summary>
  Private Shared Sub SetUpShowGroup(ByVal settings As ToolHelper)
    settings.BeginNewGroup()
    settings.AddStateButtonTool(ShowGroup.DeviceDetails, "Device Details", My.Resources.Images.Feature_Key_Map_32, RibbonToolSize.Large)
    settings.AddStateButtonTool(ShowGroup.ActiveCalls, "Calls", My.Resources.Images.Active_Call_24, RibbonToolSize.Large)
    AddHistoryStateButtonTool(settings)
    ' The SegmentedStateButton style gives the popup a clickable segment. Clicking that segment
    ' raises the popup's own key, ShowGroup.Appearances, which opens the appearances window, while
    ' the drop-down holds the set-as-primary item.
    Dim tools As PopupMenuTool = settings.AddPopupMenuTool(ShowGroup.Appearances, "Appearances", My.Resources.Images.SetManagementAppearances32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
    settings.AddToolToPopupMenu(tools, ShowGroup.AppearancesSetAsPrimary, "Set Selected As Primary")
    Dim t_Tools As PopupMenuTool = settings.AddPopupMenuTool(ShowGroup.ShowRelatedOrdersAndTroubles, "Orders and Troubles", My.Resources.Images.Order_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
    settings.AddToolToPopupMenu(t_Tools, ShowGroup.OpenNewWorkOrder, "Open New Work Order")
    settings.AddToolToPopupMenu(t_Tools, ShowGroup.OpenNewTroubleOrder, "Open New Trouble Ticket")
    settings.FinishNewGroup("Show", "Show", False)
    ' The report group is added after FinishNewGroup has closed the Show group, so it becomes a
    ' separate group.
    FrmGenericEditMain.AddMenuReportGroup(settings)
  End Sub

  Private Shared Sub SetUpLaunchGroup(ByVal settings As ToolHelper)
    settings.BeginNewGroup()
    settings.AddStateButtonTool(LaunchGroup.ScriptHistory, "WOPR Script History", My.Resources.Images.WOPR_Scripts_32, RibbonToolSize.Large)
    settings.AddStateButtonTool(LaunchGroup.MulitpleListngs, "Multiple Listings", My.Resources.Images.SetmanagmentMultipleListings32, RibbonToolSize.Large)
    settings.FinishNewGroup("Launch", "Launch", False)
  End Sub

  ''' <summary>
  ''' Friend Shared, so the same Convert group can be built from outside this form.
  ''' </summary>
  Friend Shared Sub SetUpConversionGroup(ByVal settings As ToolHelper)
    settings.BeginNewGroup()
    ' The popup key "Convert" is the same as the group key passed to FinishNewGroup. UpdateRibbon
    ' depends on this when it reads SettingsToolHelper("Convert").Tools("Convert").
    Dim convertMenu As PopupMenuTool = settings.AddPopupMenuTool("Convert", "Convert", My.Resources.Images.SetManagmentConvert32, RibbonToolSize.Large)
    settings.AddToolToPopupMenu(convertMenu, "Convert.MultilineHuntGroup", "Multiline Hunt Group", My.Resources.Images.Multiline_Hunt_Group_48_Add)
    settings.AddToolToPopupMenu(convertMenu, "Convert.MultilineHuntGroupMember", "Multiline Hunt Group Member", My.Resources.Images.Multiline_Hunt_Group_Member_Add_16)
    settings.AddToolToPopupMenu(convertMenu, "Convert.StandardDevice", "Standard Device", My.Resources.Images.Set_Device_add_16)
    settings.AddToolToPopupMenu(convertMenu, "Convert.CiscoSet", "Cisco Device", My.Resources.Images.Set_Device_add_16)
    settings.AddToolToPopupMenu(convertMenu, "Convert.AS5300Set", "AS5300 Device", My.Resources.Images.Set_Device_add_16)
    settings.FinishNewGroup("Convert", "Convert", False)
  End Sub

  Private Shared Sub SetUpRunTimeGroup(ByRef settings As ToolHelper)
    settings.BeginNewGroup()
    ' Go is a plain button rather than a state button, so it runs an action each time and keeps no
    ' pressed state.
    settings.AddButtonTool(RunTime.Go, "Go", My.Resources.Images.Go_24, RibbonToolSize.Large, False, Nothing, False, True)
    settings.FinishNewGroup("Run Time", "Run Time", False)
  End Sub

  Private Shared Sub SetUpSingleSyncGroup(ByRef settings As ToolHelper)
    ' The Data Sync group is put on the ribbon only in debug mode. updateSingleSyncButton later
    ' shows or hides it by switch type.
    If Main.DebugMode Then
      settings.BeginNewGroup()
      settings.AddStateButtonTool(SingleSync.SingleSetSync, "Sync", My.Resources.Images.Set_Device_32, RibbonToolSize.Large)
      settings.FinishNewGroup(SingleSync.ClassName, "Data Sync", False)
    End If
  End Sub


  Private Shared Sub SetUpNotesGroup(ByRef settings As ToolHelper)
    settings.BeginNewGroup()
    Dim tools As PopupMenuTool
    Dim noteLists As FrmSMNoteList()
    If noteLists Is Nothing Then
      ' This starting icon is only provisional. DoUpdateNotesButton replaces it once
      ' UpdateNotesButton learns whether the set has notes.
      tools = settings.AddPopupMenuTool(Notes.NotesMenu, "Notes", My.Resources.Images.Notepad_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
    Else
      tools = settings.AddPopupMenuTool(Notes.NotesMenu, "Notes", My.Resources.Images.Notepad_Notes_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
    End If
    settings.AddToolToPopupMenu(tools, Notes.AddNote, "Add Note", My.Resources.Images.Notepad_Add_16)
    settings.AddToolToPopupMenu(tools, Notes.DeleteNote, "Delete Note", My.Resources.Images.Notepad_Delete_16)
    settings.FinishNewGroup("Notes", "Notes", False)
  End Sub

  Private Shared Sub SetUpSpdMemberGroup(ByRef settings As ToolHelper)
    settings.BeginNewGroup()
    ' This uses the Default arrow style, so the button only opens its menu. ManageCustomActions
    ' handles the two items but not the Members key itself.
    Dim members As PopupMenuTool = settings.AddPopupMenuTool(SpeedDialMember.Members, "Members", My.Resources.Images.Speed_Dial_24, RibbonToolSize.Large, Nothing, DropDownArrowStyle.Default)
    settings.AddToolToPopupMenu(members, SpeedDialMember.AddMember, "Add Member", My.Resources.Images.Speed_Dial_24)
    settings.AddToolToPopupMenu(members, SpeedDialMember.DeleteMember, "Delete Member", My.Resources.Images.Speed_Dial_24)
    settings.FinishNewGroup("Members", "Members", False)
  End Sub


  ''' <summary>
  ''' The constructors pass the result of this function to MyBase.New before the instance exists, so
  ''' it is Shared and depends only on confType. The group order here is the ribbon order. For
  ''' SpeedDialGroup the Members group comes between Convert and Run Time, and every other type goes
  ''' straight from Convert to Run Time.
  ''' </summary>
  Friend Shared Function GetSettings(ByVal confType As SetManagementDerived.ConfigurationType) As ToolHelper
    Dim settings As New ToolHelper("Set Device")

    SetUpShowGroup(settings)
    SetUpLaunchGroup(settings)
    SetUpConversionGroup(settings)
    If confType = SetManagementDerived.ConfigurationType.SpeedDialGroup Then
      SetUpSpdMemberGroup(settings)
    End If
    SetUpRunTimeGroup(settings)
    SetUpSingleSyncGroup(settings)
    SetUpNotesGroup(settings)
    ' The file attachments group is bound to ConfiguredSetDevice actions, whatever actions this
    ' form itself was built with.
    AddFileAttachmentsGroup(settings, New Unique.CAIRS.Common.Actions.ConfiguredSetDevice)
    Return settings
  End Function


#Region " Private Variables "
  ''' <summary>
  ''' GUID of the set shown. ShowForm sets it, and SaveAll refreshes it from confSet.SetGuid, so a
  ''' new set, opened with Guid.Empty, gets its real GUID after the first save. GuidFieldValue, the
  ''' notes icon query and OpenNewWorkOrder all use it.
  ''' </summary>
  Private _setGuid As Guid
  ''' <summary>
  ''' Switch of the set, given to the details form, the data sync filter and the VoIP conversion. It
  ''' is Guid.Empty when the public constructor is used.
  ''' </summary>
  Private _switchGuid As Guid
  Private _switchType As SwitchType
  ''' <summary>
  ''' Current configuration. ConvertTo changes it, and SaveThenNew opens the next form with it.
  ''' </summary>
  Private _configurationType As SetManagementDerived.ConfigurationType
  Private _LoadedFromConfiguredBaseSetView As Boolean
  ''' <summary>
  ''' Child forms created on first use. A value of Nothing means the form has not been opened yet or
  ''' its last load failed.
  ''' </summary>
  Private _frmCallList As FrmActiveCallsSummaryTreeList
  Private m_FrmListRelatedOrdersAndTroubles As frmListRelatedOrdersAndTroubles
  Private _scriptHistory As FrmRequestSchedule
  ''' <summary>
  ''' Listings forms keyed by number plan listing GUID. SaveAll saves every form still in this
  ''' dictionary.
  ''' </summary>
  Private _listings As New Dictionary(Of Guid, FrmDirectoryLineListings)
  Private _frmNoteList As FrmSMNoteList
  Private m_dataSync As FrmSwitchDataSync

  ''' <summary>
  ''' Combined result of the current Go run, moved by SwitchRequestCompletedSuccessfully and
  ''' SwitchRequestFailed. Go resets it to None afterwards unless it was called from a set delete,
  ''' where the value is left for the caller.
  ''' </summary>
  Friend _scriptStatus As FrmSwitchScriptDialog.ScriptStatus

  ''' <summary>
  ''' Cleanup lambdas added by Go and UpdateNotesButton. They run when this form closes, so handlers
  ''' on objects that outlive a call are released even if the normal path never reaches its own
  ''' cleanup.
  ''' </summary>
  Private m_formClosingMethods As New FormClosedMethodList(Me)

#End Region

#Region " Constructors "
  ''' <summary>
  ''' Builds the form with SetManagement actions and the ConfiguredSet ribbon. It gives no switch or
  ''' callback, so the switch fields keep their default values.
  ''' </summary>
  Private Sub New()
    MyBase.New(Nothing, New Unique.CAIRS.Common.Actions.SetManagement(), GetSettings(SetManagementDerived.ConfigurationType.ConfiguredSet), Nothing)
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' The ribbon is chosen from configurationType at construction. Converting later changes
  ''' _configurationType and the details form, but GetSettings is not run again.
  ''' </summary>
  Friend Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal actions As ActionSetBase, ByVal switchGuid As Guid, ByVal switchType As SwitchType, Optional ByVal configurationType As SetManagementDerived.ConfigurationType = SetManagementDerived.ConfigurationType.ConfiguredSet, Optional ByVal LoadedFromConfiguredBaseSetView As Boolean = False)
    MyBase.New(p_callBack, actions, GetSettings(configurationType), Nothing)
    InitializeComponent()
    ' The base constructor also receives p_callBack. It is assigned to m_callBack here as well,
    ' and SaveThenNew later reads it from that field.
    m_callBack = p_callBack
    _switchGuid = switchGuid
    _switchType = switchType
    _configurationType = configurationType
    _LoadedFromConfiguredBaseSetView = LoadedFromConfiguredBaseSetView
  End Sub

  Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal actions As ActionSetBase, ByVal configurationType As SetManagementDerived.ConfigurationType)
    ' Nothing converts to the zero value of the SwitchType enum, and the switch GUID is Empty, so
    ' the details form starts with no switch.
    Me.New(p_callBack, actions, Guid.Empty, Nothing, configurationType, False)
  End Sub
#End Region

#Region " Overrides "
  ''' <summary>
  ''' Returns this form's _setGuid rather than asking the details form, so it reflects the last
  ''' ShowForm or save.
  ''' </summary>
  Protected Overrides ReadOnly Property GuidFieldValue() As System.Guid
    Get
      Return _setGuid
    End Get
  End Property

  ''' <summary>
  ''' DirectCast returns Nothing when m_frmDetails is Nothing and throws if it holds a different
  ''' form type. ConvertTo checks for the Nothing case.
  ''' </summary>
  Public ReadOnly Property GetFormDetails_ConfSetNew() As FrmConfSetDetailsNew
    Get
      Return DirectCast(m_frmDetails, FrmConfSetDetailsNew)
    End Get
  End Property

  Public Overloads Overrides Function ShowForm(ByVal detailRecordGuid As System.Guid) As Boolean
    ' The GUID is stored before the base load so GuidFieldValue already returns it while that load
    ' runs. SaveThenNew passes Guid.Empty for a new set.
    _setGuid = detailRecordGuid
    Return MyBase.ShowForm(detailRecordGuid)
  End Function

  ''' <summary>
  ''' The details form is an MDI child of this form and gets the same switch, configuration type and
  ''' delete function. Its record is the set's (ConfiguredSetDevice.INSERT.BEGIN or SELECT), so it
  ''' saves with the set's keys whatever group the window was opened for.
  ''' </summary>
  Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
    ' The details form gets a fresh ActionSetBase built around ConfiguredSetDevice, not the
    ' actions passed to this form's constructor, along with the switch, configuration and delete
    ' function held by this form.
    Dim details As New FrmConfSetDetailsNew(New ActionSetBase(New Unique.CAIRS.Common.Actions.ConfiguredSetDevice), _switchGuid, _switchType, _configurationType, m_deleteFunction, _LoadedFromConfiguredBaseSetView)
    details.MdiParent = Me
    details.FormDisplayOption = FormDisplayOption
    Return details
  End Function

#End Region


  Private Sub FrmSetManagementNew_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Dim ctrl As Control
    Dim ctrls(Controls.Count - 1) As Control
    ' Controls is copied to an array first. Disposing a control removes it from its parent's
    ' Controls collection, and that would change the collection while the loop runs over it.
    Controls.CopyTo(ctrls, 0)
    For Each ctrl In ctrls
      ' All event handlers are stripped from each control before it is disposed, so no handler
      ' still points at this closed form.
      EventHelper.RemoveAllEventHandlers(ctrl)
      ctrl.Dispose()
    Next
  End Sub

#Region " GUI STUFF"

  ''' <summary>
  ''' Reads the selected button's listing GUID. If a FrmGenericListDetails child already searches
  ''' that GUID, it is brought forward; otherwise a FrmNumberAppearances form is opened for it. With
  ''' no selected button the method does nothing.
  ''' </summary>
  Private Sub ShowAppearances()
    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet

    Dim btnAppearance As ButtonAppearance = confSet.SelectedAppearance
    If btnAppearance Is Nothing Then Return

    Dim buttonNumber As Int32 = btnAppearance.ButtonNumber
    Dim buttonType As Unique.DTO.Table.SetTypeButton.ButtonType = btnAppearance.ButtonType
    Dim buttonChannel As Integer = btnAppearance.ButtonChannel
    ' The button number, type and channel are copied into locals before this call. The later
    ' GetButtonValue calls use those locals, so any change GetNumberButton makes to them carries
    ' over.
    confSet.GetNumberButton(buttonNumber, buttonType, buttonChannel)

    Dim dirNumberGuid As Guid

    ' The value is checked for emptiness before the typed Guid read, so a button with no number
    ' shows a message instead of producing an empty GUID.
    If GuidHelper.IsGuidValueEmpty(confSet.GetButtonValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, buttonNumber, buttonType, buttonChannel)) Then
      DisplayMessage.ShowMessage(Me, "Could not locate the number assigned to this button", "Could not find", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Asterisk) : Return
    End If

    dirNumberGuid = confSet.GetButtonValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, buttonNumber, buttonType, buttonChannel)

    ' Only list-detail children are compared, so each number gets at most one appearances window.
    For Each form As Form In Me.MdiChildren
      If TypeOf form Is FrmGenericListDetails Then
        If DirectCast(form, FrmGenericListDetails).SearchGuid = dirNumberGuid Then
          form.Activate() : Return
        End If
      End If
    Next

    Dim newForm As New FrmNumberAppearances()
    newForm.LoadData(dirNumberGuid)
    newForm.MdiParent = Me
    ' Sets the grid so a cell click enters edit mode with its text selected.
    newForm.GridControl1.UltraGrid.DisplayLayout.Override.CellClickAction = CellClickAction.EditAndSelectText

    newForm.Show()
  End Sub

  ''' <summary>
  ''' Works only when the active MDI child is the appearances window. It sends
  ''' DirectoryLine.UPDATE.SetAsPrimary with the active row's directory line and listing GUIDs, and
  ''' with no active row it does nothing.
  ''' </summary>
  Private Sub SetAsPrimary()
    If TypeOf ActiveMdiChild Is FrmNumberAppearances Then
      Dim frm As FrmNumberAppearances = DirectCast(ActiveMdiChild, FrmNumberAppearances)
      If (frm.GridControl1.UltraGrid.ActiveRow Is Nothing) = False Then

        Dim row As UltraGridRow = frm.GridControl1.UltraGrid.ActiveRow

        Dim ModelState As New ModelState("DirectoryLine.UPDATE.SetAsPrimary")
        ModelState.HashTable("GUID") = row.Cells(Unique.CAIRS.Common.Schema.View.DirectoryNumberAppearances.Fields.DirectoryLineGuid.ToString).Value
        ModelState.HashTable("NumberPlanListingGUID") = row.Cells(Unique.CAIRS.Common.Schema.View.DirectoryNumberAppearances.Fields.numberPlanListingGuid.ToString).Value

        ' The reload runs only after the update succeeded. The two error texts let the user tell a
        ' failed change apart from a changed record whose grid failed to refresh.
        Dim success As Boolean = False
        Try
          WinController.TransferControl(ModelState)
          success = True
        Catch ex As Exception
          Dim muitipleException As New Exception("Unable to set the selected number as the primary", ex)
          DisplayMessage.ShowErrorForm(Me, muitipleException)
        End Try

        If success = True Then
          Try
            frm.ReloadData()
          Catch ex As Exception
            Dim multipleException As New Exception("Change was successful, but failed to reload grid.", ex)
            DisplayMessage.ShowErrorForm(Me, multipleException)
          End Try
        End If
      End If
    Else
      DisplayMessage.ShowMessage(Nothing, "This option is not available at this time. Please select the Appearances button.", "Not Available")
    End If
  End Sub

  ''' <summary>
  ''' Uses the selected button if there is one. Otherwise it walks the button rows in table order
  ''' and returns the first non-empty number. For example, if row 1 has no number and row 2 has one,
  ''' row 2's value is returned. Any exception is shown and turned into an empty string, which
  ''' ShowActiveCalls then reports as no directory number.
  ''' </summary>
  Private Function GetExtensionForActiveCalls(ByVal confSet As ConfiguredSetDevice) As String
    Try
      Dim btnAppearance As ButtonAppearance = confSet.SelectedAppearance

      If btnAppearance Is Nothing Then
        'Take the first button that has a directory number.
        If ADOMod.IsDataTableWithRows(confSet.Buttons) = False Then Return String.Empty

        Dim schema As New Unique.CAIRS.Common.Schema.View.ConfiguredSetButton()

        For Each dr As DataRow In confSet.Buttons.Rows
          ' Bad or missing cell values become 0 through ConvHelper.TryInteger, so a bad row is
          ' looked up as button 0 instead of throwing.
          Dim buttonType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(ConvHelper.TryInteger(dr.Item(schema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Type)), 0), Unique.DTO.Table.SetTypeButton.ButtonType)
          Dim row As Integer = ConvHelper.TryInteger(dr.Item(schema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Number)), 0)
          Dim channel As Integer = ConvHelper.TryInteger(dr.Item(schema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Channel)), 0)
          ' Builds a Number appearance from the row's button number, type and channel. The
          ' remaining arguments are 0 and Guid.Empty.
          btnAppearance = New ButtonAppearance(ButtonAppearance.AppearanceType.Number, row, 0, Guid.Empty, Guid.Empty, buttonType, channel)

          Dim returnValue As String = GetExtensionForButtonAppearance(confSet, btnAppearance)

          If String.IsNullOrEmpty(returnValue) = False Then
            Return returnValue
          End If
        Next

        Return String.Empty
      Else
        Return GetExtensionForButtonAppearance(confSet, btnAppearance)
      End If
    Catch ex As Exception
      DisplayMessage.ShowErrorForm(Me, New Exception("Failed to load directory number for selected button.", ex))
      Return String.Empty
    End Try

  End Function

  ''' <summary>
  ''' Returns the translated text of the listing field for that button. Callers use it as the
  ''' extension string and treat an empty result as no number.
  ''' </summary>
  Private Function GetExtensionForButtonAppearance(ByVal confSet As ConfiguredSetDevice, ByVal ba As ButtonAppearance) As String
    confSet.GetNumberButton(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
    Return confSet.GetButtonValueTranslated(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)

  End Function

  ''' <summary>
  ''' The call list form is reused across clicks. Only its Extension is changed and the list
  ''' reloaded.
  ''' </summary>
  Private Sub ShowActiveCalls()
    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet

    Dim ext As String = GetExtensionForActiveCalls(confSet)

    If String.IsNullOrEmpty(ext) Then
      DisplayMessage.Show("There is no directory number on the selected button.  Please select a button with a directory number to view calls.", "No directory number on button") : Return
    End If

    If _frmCallList Is Nothing Then
      _frmCallList = New FrmActiveCallsSummaryTreeList
      _frmCallList.FormDisplayOption = Me.FormDisplayOption
      _frmCallList.MdiParent = Me
    End If

    _frmCallList.Extension = ext

    Dim success As Boolean = _frmCallList.LoadList()
    ' On a failed load the form is disposed and the field cleared, so the next click builds a new
    ' one.
    If success = False Then
      _frmCallList.Dispose()
      _frmCallList = Nothing
      Me.ShowDetailsAltFormFailed()
      DisplayMessage.ShowMessage("Call tree failed to load, call support team", MsgBoxStyle.OkOnly)
    Else
      ShowSubForm(_frmCallList)
    End If

  End Sub

  ''' <summary>
  ''' Shares its cached list with CheckForExistingWoItems, so whichever runs first loads the data.
  ''' </summary>
  Private Sub ShowRelatedOandT()
    GetExistingOrdersAndTroubles()
    ShowSubForm(m_FrmListRelatedOrdersAndTroubles)
  End Sub

  ''' <summary>
  ''' Loads only when no list form exists. A loaded list is kept and not reloaded on later calls,
  ''' and a failed load leaves the field Nothing.
  ''' </summary>
  Private Sub GetExistingOrdersAndTroubles()
    If m_FrmListRelatedOrdersAndTroubles Is Nothing Then
      m_FrmListRelatedOrdersAndTroubles = New frmListRelatedOrdersAndTroubles(m_frmDetails.GuidFieldValue)
      m_FrmListRelatedOrdersAndTroubles.MdiParent = Me
      Dim sucess As Boolean = m_FrmListRelatedOrdersAndTroubles.LoadData(Me.m_frmDetails.GuidFieldValue)
      If sucess = False Then
        m_FrmListRelatedOrdersAndTroubles.Dispose()
        m_FrmListRelatedOrdersAndTroubles = Nothing
      End If
    End If
  End Sub

  ''' <summary>
  ''' Returns True, meaning go ahead, when the list could not be loaded or has no rows. Otherwise it
  ''' returns the user's answer from the dialog that shows the existing orders and troubles.
  ''' </summary>
  Private Function CheckForExistingWoItems() As Boolean
    GetExistingOrdersAndTroubles()
    If m_FrmListRelatedOrdersAndTroubles IsNot Nothing AndAlso m_FrmListRelatedOrdersAndTroubles.GetTroublesAndOrdersList.Tables(0).Rows.Count > 0 Then
      Dim NewForm As New frmOtherOrdersAndTroubles
      NewForm.UpdateLabelText("The number is already attached to these orders/troubles.  Would you like add a new order/trouble with this number?")
      Return NewForm.ShowExistingOrdersAndTroubles(m_FrmListRelatedOrdersAndTroubles.GetTroublesAndOrdersList)
    Else
      Return True
    End If
  End Function

  ''' <summary>
  ''' The history form is created and loaded once, keyed by the device GUID. Later calls only show
  ''' it, and a failed load leaves nothing shown.
  ''' </summary>
  Private Sub LaunchScriptHistory()
    If _scriptHistory Is Nothing Then
      Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
      _scriptHistory = New FrmRequestSchedule
      _scriptHistory.MdiParent = Me
      Dim success As Boolean = _scriptHistory.LoadData(confSet.GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID))
      If success = False Then
        _scriptHistory.Dispose()
        _scriptHistory = Nothing
        Return
      End If
    End If
    _scriptHistory.Show()
  End Sub

  ''' <summary>
  ''' One listings form is kept per listing GUID and loaded by directory number GUID. A form is
  ''' removed from the dictionary when it closes, and SaveAll saves each open one.
  ''' </summary>
  Private Sub LaunchMultipleListings()
    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    Dim btnAppearance As ButtonAppearance = confSet.SelectedAppearance
    ' With no selected button there is no listing to open, so the method returns.
    If btnAppearance Is Nothing Then Return
    Dim buttonNumber As Int32 = btnAppearance.ButtonNumber
    Dim buttonType As Unique.DTO.Table.SetTypeButton.ButtonType = btnAppearance.ButtonType
    Dim buttonChannel As Integer = btnAppearance.ButtonChannel
    confSet.GetNumberButton(buttonNumber, buttonType, buttonChannel)
    Dim listingGuid As Guid = _
      confSet.GetButtonValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, buttonNumber, buttonType, buttonChannel)
    If _listings.ContainsKey(confSet.GetButtonValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, buttonNumber, buttonType, buttonChannel)) = False Then
      ' dirGuid is read from the same listing field as listingGuid, so the dictionary key and the
      ' loaded record are the same GUID.
      Dim dirGuid As Guid = _
        confSet.GetButtonValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, buttonNumber, buttonType, buttonChannel)

      Dim newForm As New FrmDirectoryLineListings
      newForm.MdiParent = Me
      newForm.LoadData(dirGuid)
      newForm.Show()
      _listings.Add(listingGuid, newForm)
      ' The lambda captures listingGuid, so closing the form removes exactly its own entry.
      AddHandler newForm.FormClosed, Sub() _listings.Remove(listingGuid)

    End If
    ' Brings forward either the form just created or the one already open for this listing.
    _listings(listingGuid).Activate()
  End Sub

  ''' <summary>
  ''' A record that does not exist yet must be saved first. Answering No, or a failed save, stops
  ''' the method. With suppressShow True the notes form is shown but the child that was active is
  ''' activated again, so AddNote and DeleteNote can create the list without taking focus.
  ''' </summary>
  Private Sub ShowNotes(Optional ByVal suppressShow As Boolean = False)
    If RecordExistsVerification() = False Then
      If DisplayMessage.Show("Before continuing, the current record must be saved.  Save changes now?", "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No OrElse SaveAll(False) = False Then Return
    End If

    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    ' After the save above, the device GUID refers to the stored set.
    Dim setGuid As Guid = confSet.GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID)
    If _frmNoteList Is Nothing Then
      _frmNoteList = New FrmSMNoteList(setGuid)
      _frmNoteList.MdiParent = Me
      Dim success As Boolean = _frmNoteList.LoadList(setGuid, True, False, False)
      If success = False Then
        _frmNoteList.Dispose()
        _frmNoteList = Nothing
        Return
      End If
    End If

    If suppressShow = True Then
      Dim frm As Form = ActiveMdiChild
      _frmNoteList.Show()
      frm.Activate()
    Else
      _frmNoteList.Show()
    End If

  End Sub

  Private Sub AddNote()
    ' Creates the list without showing it on top if needed. NewRecord runs only when a list
    ' exists, and the icon is switched to has-notes straight away without a query.
    If _frmNoteList Is Nothing Then ShowNotes(True)
    If _frmNoteList Is Nothing = False Then _frmNoteList.NewRecord()
    UpdateNotesButton(True)
  End Sub

  Private Sub DeleteNote()
    If _frmNoteList Is Nothing Then ShowNotes(True)
    If _frmNoteList Is Nothing = False Then _frmNoteList.DeleteSelectedRecord(Me, True)
    ' After a delete, the icon is refreshed by an asynchronous query, because the set may still
    ' have other notes.
    UpdateNotesButton()
  End Sub

  ''' <summary>
  ''' Builds a search that ANDs three conditions: sync type 4, single-set sync True, and this
  ''' switch. The form is created only on the first call, so later calls show it with the filter
  ''' from that first load.
  ''' </summary>
  Private Sub Do_DataSync()
    Dim stateItems As New List(Of UniqueModelStateItem)
    stateItems.Add(UniqueModelStateItem.CreateForConstant("SwitchGUID", _switchGuid))
    Dim searchGroup As New Search.Group(Search.SearchOperator.[And])
    searchGroup.AddItemToSearch(New Search.Item(Unique.CAIRS.Common.Schema.SwitchSyncProject.Fields.SyncType.ToString, " = ", CByte(4), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
    searchGroup.AddItemToSearch(New Search.Item(Unique.CAIRS.Common.Schema.SwitchSyncProject.Fields.IsSingleSetSync.ToString, " = ", True, DbType.Boolean, "", Search.SimpleSqlFunctionType.None))
    searchGroup.AddItemToSearch(New Search.Item(Unique.CAIRS.Common.Schema.SwitchSyncProject.Fields.SwitchGuid.ToString, " = ", _switchGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
    stateItems.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", searchGroup))

    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    If m_dataSync Is Nothing Then
      ' With no selected appearance the sync form is never created.
      If confSet.SelectedAppearance Is Nothing Then Return
      ' The selected appearance's ToString text is passed to the sync form's constructor.
      m_dataSync = New FrmSwitchDataSync(confSet.SelectedAppearance.ToString)
      m_dataSync.MdiParent = Me
      m_dataSync.stbFormStatus.Text = "Please select a single set sync only"
      ' A failed load and an empty tree both still show the form. The reason is carried in the
      ' grid's LoadException.
      If m_dataSync.LoadList(stateItems) = False Then
        m_dataSync.GridControl1.LoadException = New Exception("Failed to load data.  You do not have a single set sync project setup in the Data Sync Center.")
      ElseIf m_dataSync.TreeController.RootRowsCollection.Count = 0 Then
        m_dataSync.GridControl1.LoadException = New Exception("You do not have a single set sync project setup in the Data Sync Center.")
      End If
    End If
    m_dataSync.Show()
  End Sub

  ''' <summary>
  ''' Checks the permission, then opens a modal script dialog for the set's pending scripts. During
  ''' ShowDialog the dialog's events delete sent rows, re-key failed rows and move _scriptStatus.
  ''' That status then decides whether to save: Complete saves, and PartialComplete saves only after
  ''' the user agrees, and only when promptForSave is True.
  ''' </summary>
  Friend Sub Go(ByVal promptForSave As Boolean, ByVal calledFromSetDelete As Boolean)
    If UICore.PermissionHelper.ActionAllowed("SwitchRequest.UPDATE", True) = False Then Return

    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    Dim scriptTable As DataSet = confSet.Scripts
    ' Only a missing data set, or a first table with no rows, counts as no work.
    If scriptTable Is Nothing OrElse (scriptTable.Tables.Count > 0 AndAlso scriptTable.Tables(0).Rows.Count = 0) Then DisplayMessage.Show("No scripts to send to the switch", "No Work", MessageBoxButtons.OK, MessageBoxIcon.Information) : Return

    Dim setguid As Guid = confSet.GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID)
    Dim switchGuid As Guid = confSet.GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID)
    Dim requestModelState As New ModelState("SwitchRequest.UPDATE.SENDSETTOSWITCH")
    Dim scriptModelState As New ModelState("SwitchRequest.UPDATE.SENDSETTOSWITCH")

    Dim sc As FrmSwitchScriptDialog = New FrmSwitchScriptDialog(scriptTable, switchGuid, Me.WorkOrderGUID, setguid, fromViewScriptText:=True, fromEnvironment:=False, liteMode:=False)
    AddHandler sc.RequestFailed, AddressOf SwitchRequestFailed
    AddHandler sc.RequestSucceeded, AddressOf SwitchRequestCompletedSuccessfully

    ' The handlers are removed when the dialog closes, or when this form closes if that comes first.
    ' Each Go call adds one more closing entry.
    m_formClosingMethods.Add(Sub()
                               If sc Is Nothing Then Return
                               RemoveHandler sc.RequestFailed, AddressOf SwitchRequestFailed
                               RemoveHandler sc.RequestSucceeded, AddressOf SwitchRequestCompletedSuccessfully
                               sc = Nothing
                             End Sub)
    sc.ShowDialog()
    RemoveHandler sc.RequestFailed, AddressOf SwitchRequestFailed
    RemoveHandler sc.RequestSucceeded, AddressOf SwitchRequestCompletedSuccessfully
    sc.Dispose()
    sc = Nothing

    ' The data set, with rows deleted or re-keyed by the handlers, is assigned back to the set.
    confSet.Scripts = scriptTable
    If calledFromSetDelete = False Then

      Select Case Me._scriptStatus
        Case FrmSwitchScriptDialog.ScriptStatus.Complete
          ' Temporary set features are cleared before saving, on both save paths.
          confSet.ClearTempSetFeatures()
          SaveAll(False)
        Case FrmSwitchScriptDialog.ScriptStatus.PartialComplete
          If promptForSave = True Then
            If DisplayMessage.Show("Some scripts did not complete successfully, do you want to save this record?", "Save", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
              confSet.ClearTempSetFeatures()
              SaveAll(False)
            End If
          End If
        Case Else
          'nothing to do.
      End Select
      ' Resetting to None matters because the handlers decide each transition from the starting
      ' value.
      _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.None
      UpdateScriptStatus()
    Else
      ' In the delete flow the status is left for the caller. A run in which no event fired
      ' becomes Failed, so the caller does not read it as success.
      If Me._scriptStatus = FrmSwitchScriptDialog.ScriptStatus.None Then
        Me._scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Failed
      End If
    End If
  End Sub

  ''' <summary>
  ''' Deletes only the first script row, because of Exit For, then marks the run Failed and
  ''' refreshes the pending count.
  ''' </summary>
  Friend Sub CleanFailedDeleteScript()
    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    Dim scriptTable As DataSet = confSet.Scripts

    For Each dr As DataRow In scriptTable.Tables(0).Rows
      dr.Delete()
      Exit For
    Next
    _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Failed

    UpdateScriptStatus()
  End Sub

  ''' <summary>
  ''' Deletes the row whose RequestId matches the event. When the request ran unattended, it deletes
  ''' the first live row instead. Status moves None to Complete and Failed to PartialComplete;
  ''' Complete and PartialComplete are kept. For example, a failure then a success gives Failed,
  ''' then PartialComplete.
  ''' </summary>
  Private Sub SwitchRequestCompletedSuccessfully(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    Dim scriptTable As DataSet = confSet.Scripts
    For Each dr As DataRow In scriptTable.Tables(0).Rows
      ' Deleted rows are skipped because reading a column of a deleted DataRow's current version
      ' throws.
      If dr.RowState <> DataRowState.Deleted Then
        If (e.RunUnattended OrElse DirectCast(dr.Item("RequestId"), Guid) = e.RequestID) Then
          dr.Delete()
          Exit For
        End If
      End If
    Next

    If _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Failed Then
      _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.PartialComplete

    ElseIf _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.None Then
      _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Complete
    End If
    RefreshScriptHistoryForm()
  End Sub

  ''' <summary>
  ''' Gives the failed row a new RequestId so a later send is a new request. Status moves None to
  ''' Failed and Complete to PartialComplete.
  ''' </summary>
  Private Sub SwitchRequestFailed(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    Dim scriptTable As DataSet = confSet.Scripts
    For Each dr As DataRow In scriptTable.Tables(0).Rows
      If dr.RowState <> DataRowState.Deleted AndAlso (DirectCast(dr.Item("RequestId"), Guid) = e.RequestID) Then
        ' The RequestId column is read-only. It is opened for this one write and made read-only
        ' again right after.
        scriptTable.Tables(0).Columns("RequestId").ReadOnly = False
        dr.Item("RequestId") = Guid.NewGuid
        scriptTable.Tables(0).Columns("RequestId").ReadOnly = True
        Exit For
      End If
    Next


    If _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Complete Then
      _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.PartialComplete
    ElseIf _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.None Then
      _scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Failed
    End If

    RefreshScriptHistoryForm()
  End Sub


  Private Sub RefreshScriptHistoryForm()
    If _scriptHistory Is Nothing = False Then _scriptHistory.ReloadData()
  End Sub

  ''' <summary>
  ''' Counts the rows of the SwitchScriptMain table that are not marked deleted. For example, 3 rows
  ''' with 1 deleted shows 2 pending scripts. At zero, only the script panel is removed when other
  ''' panels exist, and the whole status bar is reset otherwise.
  ''' </summary>
  Public Sub UpdateScriptStatus()

    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    If confSet.Scripts Is Nothing Then Return
    Dim scriptSchema As New SwitchScriptMain
    Dim count As Integer
    For Each row As DataRow In confSet.Scripts.Tables(scriptSchema.TableName).Rows
      If row.RowState <> DataRowState.Deleted Then count += 1
    Next

    If count > 0 Then
      StatusUpdateKey("ScriptParameters", String.Format("This configured set has {0} pending script(s)", count), "Pending Scripts")
    Else
      If StatusPanelCount() > 0 Then
        StatusRemoveKey("ScriptParameters")
      Else
        StatusReset()
      End If
    End If

  End Sub


  ''' <summary>
  ''' Callback for UpdatePortStatus. A result without a Bad key changes nothing, and a good port
  ''' clears the panel the same way UpdateScriptStatus does.
  ''' </summary>
  Private Sub UpdatePortStatusCompleted(ByVal s As Object, ByVal e As ModelState)

    If e.HashTable.ContainsKey("Bad") = False Then Return
    Dim bad As Boolean = e.GetValueFromHash(Of Boolean)("Bad")
    Dim name As String = e.GetValueFromHash(Of String)("PortName")

    If bad = True Then
      StatusUpdateKey("PortName", name & " is marked as a BAD port/LEN.", "Port Status")
    Else
      If StatusPanelCount() > 0 Then
        StatusRemoveKey("PortName")
      Else
        StatusReset()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Queries the port status asynchronously, and the status bar is updated in the callback. An
  ''' empty port GUID just removes the port panel.
  ''' </summary>
  Public Sub UpdatePortStatus(ByVal portGuid As Guid)

    If portGuid <> Guid.Empty Then
      Dim ModelState As New ModelState("PortDetail.LIST.PortStatus")
      ModelState.HashTable("GUID") = portGuid
      WinController.TransferControlAsync(ModelState, AddressOf Me.UpdatePortStatusCompleted)
    Else
      Me.StatusRemoveKey("PortName")
    End If

  End Sub
#End Region
#Region "Conversions"
  ''' <summary>
  ''' Turns the shown set into a set of the given configuration (multiline hunt group, member or a
  ''' plain configured set): the details form takes the new type and rebuilds its set for it
  ''' (ChangeConfiguredSet, which picks the set class for the switch type and configuration).
  ''' </summary>
  Private Sub ConvertTo(ByVal configurationType As SetManagementDerived.ConfigurationType)
    Dim details As FrmConfSetDetailsNew = GetFormDetails_ConfSetNew
    If details Is Nothing Then Return
    ' The stored type is updated too, so SaveThenNew opens the next set in the converted
    ' configuration.
    _configurationType = configurationType
    details.ConfigType = configurationType
    details.ChangeConfiguredSet()
  End Sub

  Private Sub ConvertToMultilineHuntGroup()
    ConvertTo(SetManagementDerived.ConfigurationType.MultiLineHuntPrimary)
  End Sub

  Private Sub ConvertToMultilineHuntMember()
    ConvertTo(SetManagementDerived.ConfigurationType.MultiLineHuntMember)
  End Sub

  ''' <summary>
  ''' This method only works for multiline hunt group and hunt group members.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub ConvertToStandard()
    ConvertTo(SetManagementDerived.ConfigurationType.ConfiguredSet)
  End Sub

  ''' <summary>
  ''' Conversion steps: build the wizard for the target switch type, load it with this switch and
  ''' the set's translated version value, run it, confirm, then open the target main form. A
  ''' non-empty load message is shown and ends the conversion, and so do Cancel in the wizard and
  ''' anything but OK in the confirmation.
  ''' </summary>
  Private Sub ConvertToVoIP(ByVal targetSwitchType As SwitchType)

    Dim frmTransferer As FrmTdmToVoipBase = BuildTdmToVoIPForm(targetSwitchType)
    If frmTransferer Is Nothing Then
      Return
    End If
    Dim conf As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    Dim errorMessage As String = frmTransferer.LoadInitialData(Me._switchGuid,
                                                                  conf.GetDeviceValueTranslated(Unique.CAIRS.Common.Schema.SetMain.Fields.VersionGuid.ToString))
    If errorMessage = String.Empty Then
      Dim answer As DialogResult = frmTransferer.ShowDialog()
      If answer = Windows.Forms.DialogResult.Cancel Then
        Return
      End If

      Dim conv As New FrmTdmToVoipConfirmation(frmTransferer.ConversionData)
      conv.StartPosition = FormStartPosition.CenterParent
      If conv.ShowDialog() = Windows.Forms.DialogResult.OK Then
        BuildVoipConversionMainForm(targetSwitchType, frmTransferer)
      End If
    Else
      MessageBox.Show(errorMessage)
    End If

  End Sub

  ''' <summary>
  ''' Only Unified_Communications_Manager and As5300 have wizards. Any other type shows a message
  ''' and returns Nothing, and the caller then stops.
  ''' </summary>
  Private Function BuildTdmToVoIPForm(ByVal targetSwitchType As SwitchType) As FrmTdmToVoipBase

    Dim frmVoIp As FrmTdmToVoipBase

    Select Case targetSwitchType
      Case SwitchType.Unified_Communications_Manager
        frmVoIp = New FrmTdmToCisco(DataSetInModel)
      Case SwitchType.As5300
        frmVoIp = New FrmTdmToAs5300(DataSetInModel)
      Case Else
        MessageBox.Show("Switch conversion unhandled")
        frmVoIp = Nothing
    End Select

    Return frmVoIp
  End Function

  ''' <summary>
  ''' Opens the main form for the target switch, passes it the converter's details, and gives it
  ''' FinishedWithVoIpBuild as its callback. It then loads the existing main GUID found by the
  ''' conversion.
  ''' </summary>
  Private Sub BuildVoipConversionMainForm(ByVal targetSwitchType As SwitchType, ByVal frmTdmToVoip As FrmTdmToVoipBase)
    Dim converterBase As TdmToVoipBase = frmTdmToVoip.Transferer
    Dim mainFrm As FrmGenericEditMain
    Select Case targetSwitchType
      Case SwitchType.Unified_Communications_Manager
        mainFrm = New FrmCiscoPhoneMain(AddressOf FinishedWithVoIpBuild, 0, AddressOf ExecuteDeleteVoIpRecord)
        mainFrm.TdmToVoipDetails = DirectCast(converterBase, TdmToCisco)
      Case SwitchType.As5300
        mainFrm = New FrmAS5300Main(AddressOf FinishedWithVoIpBuild, 0I, AddressOf ExecuteDeleteVoIpRecord)
        mainFrm.TdmToVoipDetails = DirectCast(converterBase, TdmToAs5300)
      Case Else
        MessageBox.Show("Switch conversion unhandled")
        mainFrm = Nothing
    End Select
    mainFrm.ShowForm(converterBase.VoipData.ExistingMainGuid)
  End Sub

  ''' <summary>
  ''' Called back when the VoIP build finishes. If the user agrees, the old set is deleted with all
  ''' processing. Only a successful delete turns off the save prompt and closes this form; otherwise
  ''' it stays open.
  ''' </summary>
  Private Sub FinishedWithVoIpBuild()
    Me.BringToFront()
    If MessageBox.Show("Conversion Successful!  Would you like to continue deleting the old set?", "Cisco Conversion", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
      Me.BringToFront()
      Dim conf As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
      Dim wasSuccess As Boolean = conf.Delete(ConfiguredSetDevice.ActionProcessing.All, True)
      If wasSuccess = True Then
        Me.doesSaveChangesPrompt = False
        Me.Close()
      End If
    End If
  End Sub

  Private Function ExecuteDeleteVoIpRecord(ByVal recordGuid As Guid, ByVal ownerForm As Form, ByVal showWarningMessage As Boolean) As Boolean

  End Function

#End Region

  ''' <summary>
  ''' The member is added first so its GUID can filter a DataView down to that one row for the
  ''' dialog, together with the highest position used so far. Any result but OK deletes the new
  ''' member, so a cancel leaves no row behind. The filter has the form GUID='new guid'.
  ''' </summary>
  Private Sub AddSpeedDialMember()
    Dim sdGroup As ISpeedDialGroup = DirectCast(DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet, ISpeedDialGroup)

    Dim newPositionGuid As Guid = sdGroup.SPD.AddMember()

    Dim dvNewPosition As New DataView(sdGroup.SPD.Members.Tables(sdGroup.SPD.SpdMemSchema.TableName))
    dvNewPosition.RowFilter = String.Concat(Unique.CAIRS.Common.Schema.SpeedDialGroupMember.Fields.GUID.ToString, "='", newPositionGuid.ToString, "'")

    Dim frmMemNum As FrmSpeedDialMemberAdd = New FrmSpeedDialMemberAdd(sdGroup.SPD.Members, _
                                                                       dvNewPosition, sdGroup.SPD.GetHighestPosition)

    Dim dr As DialogResult = frmMemNum.ShowDialog(Me)

    If dr <> Windows.Forms.DialogResult.OK Then
      sdGroup.SPD.DeleteMember(newPositionGuid)
    End If
  End Sub

  ''' <summary>
  ''' Only the first selected row is deleted. With nothing selected, the user is asked to pick a
  ''' member.
  ''' </summary>
  Private Sub DeleteSpeedDialMember()
    Dim frm As FrmConfSetDetailsNew = DirectCast(Me.m_frmDetails, FrmConfSetDetailsNew)
    If frm.SpdMembers.Selected.Rows.Count > 0 Then
      Dim sdGroup As ISpeedDialGroup = DirectCast(frm.confSet, ISpeedDialGroup)
      Dim memberGuid As Guid = DirectCast(frm.SpdMembers.Selected.Rows(0).Cells(sdGroup.SPD.SpdMemSchema.Fn(Unique.CAIRS.Common.Schema.SpeedDialGroupMember.Fields.GUID, False)).Value, Guid)

      sdGroup.SPD.DeleteMember(memberGuid)

    Else
      DisplayMessage.Show("Please select a member to delete", My.Resources.Messages.ErrorMessageTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End If
  End Sub

  ''' <summary>
  ''' Keys not listed here go to the base class. The Work Order and Trouble Ticket items share one
  ''' method and differ only by the isTrouble flag.
  ''' </summary>
  Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    Dim key As String = e.Tool.Key

    Select Case key
      Case ShowGroup.DeviceDetails  ' "ShowGroup.DeviceDetails"
        ShowDetailsFromRibbon()

      Case ShowGroup.Appearances  '"ShowGroup.Appearances"
        ShowAppearances()

      Case ShowGroup.AppearancesSetAsPrimary   '"ShowGroup.Appearances.SetAsPrimary"
        SetAsPrimary()

      Case ShowGroup.ActiveCalls    '"ShowGroup.ActiveCalls"
        ShowActiveCalls()

      Case ShowGroup.ShowRelatedOrdersAndTroubles   '"ShowGroup.ShowRelatedOrdersAndTroubles"
        ShowRelatedOandT()

      Case ShowGroup.OpenNewWorkOrder   '"ShowGroup.OpenWorkOrder"
        OpenNewWorkOrder(False)

      Case ShowGroup.OpenNewTroubleOrder   '"ShowGroup.OpenTroubleOrder"
        OpenNewWorkOrder(True)

      Case LaunchGroup.ScriptHistory    '"LaunchGroup.ScriptHistory"
        LaunchScriptHistory()

      Case LaunchGroup.MulitpleListngs   '"LaunchGroup.MulitpleListngs"
        LaunchMultipleListings()

      Case Notes.NotesMenu     '"Note.Notes"
        ShowNotes()

      Case Notes.AddNote     '"Note.Notes.Add"
        AddNote()

      Case Notes.DeleteNote     '"Note.Notes.Delete"
        DeleteNote()

      Case RunTime.Go     '"RunTimeGo"
        ' Go from the ribbon asks before a partial save and runs outside a set delete.
        Go(True, False)

      Case SingleSync.SingleSetSync
        Do_DataSync()

      Case Convert.MultilineHuntGroup    '"Convert.MultilineHuntGroup"
        ConvertToMultilineHuntGroup()

      Case Convert.MultilineHuntGroupMember    '"Convert.MultilineHuntGroupMember"
        ConvertToMultilineHuntMember()

      Case Convert.StandardDevice    '"Convert.StandardDevice"
        ConvertToStandard()

      Case SpeedDialMember.AddMember   '"SpeedDialMember.Members.Add"
        AddSpeedDialMember()

      Case SpeedDialMember.DeleteMember   '"SpeedDialMember.Members.Delete"
        DeleteSpeedDialMember()

      Case Convert.ToCisco    '"Convert.CiscoSet"
        ConvertToVoIP(SwitchType.Unified_Communications_Manager)

      Case Convert.ToAs5300    '"Convert.AS5300Set"
        ConvertToVoIP(SwitchType.As5300)

      Case Else
        MyBase.ManageCustomActions(sender, e)

    End Select

  End Sub

  ''' <summary>
  ''' For DMS100, CS1000_M1 and Avaya, a ConfiguredSet shows the two hunt group conversions and
  ''' hides Standard. A SpeedDialGroup leaves the menu as it was, and other configurations show only
  ''' Standard. The Cisco and AS5300 items are not touched on these switches. On any other switch
  ''' only the Cisco and AS5300 items stay visible.
  ''' </summary>
  Friend Sub UpdateRibbon()

    Dim confSet As ConfiguredSetDevice = DirectCast(m_frmDetails, FrmConfSetDetailsNew).confSet
    Select Case confSet.SwitchType
      Case SwitchType.DMS100, SwitchType.CS1000_M1, SwitchType.Avaya
        m_Toolbar.SettingsToolHelper.ShowGroup("Convert")
        Select Case confSet.ConfigurationType
          Case SetManagementDerived.ConfigurationType.ConfiguredSet
            Dim conversionTool = DirectCast(m_Toolbar.SettingsToolHelper("Convert").Tools("Convert"), PopupMenuTool)
            conversionTool.Tools("Convert.StandardDevice").SharedProps.Visible = False
            conversionTool.Tools("Convert.MultilineHuntGroup").SharedProps.Visible = True
            conversionTool.Tools("Convert.MultilineHuntGroupMember").SharedProps.Visible = True

          Case SetManagementDerived.ConfigurationType.SpeedDialGroup

          Case Else
            Dim conversionTool = DirectCast(m_Toolbar.SettingsToolHelper("Convert").Tools("Convert"), PopupMenuTool)
            conversionTool.Tools("Convert.StandardDevice").SharedProps.Visible = True
            conversionTool.Tools("Convert.MultilineHuntGroup").SharedProps.Visible = False
            conversionTool.Tools("Convert.MultilineHuntGroupMember").SharedProps.Visible = False

        End Select
        Exit Select

      Case Else
        m_Toolbar.SettingsToolHelper.ShowGroup("Convert")
        Dim conversionTool = DirectCast(m_Toolbar.SettingsToolHelper("Convert").Tools("Convert"), PopupMenuTool)
        ' Every tool in the Convert popup is visited, so any item other than the two VoIP keys is
        ' hidden on these switches.
        Dim te As ToolEnumerator = conversionTool.Tools.GetEnumerator
        While te.MoveNext
          Dim tb As ToolBase = te.Current
          If tb.Key = Convert.ToAs5300 OrElse tb.Key = Convert.ToCisco Then
            tb.SharedProps.Visible = True
          Else
            tb.SharedProps.Visible = False
          End If
        End While

    End Select

    ' The sync group and the notes icon are refreshed at the end of every ribbon update.
    updateSingleSyncButton(confSet.SwitchType)

    UpdateNotesButton()
  End Sub


  ''' <summary>
  ''' With NewNote True the has-notes icon is set straight away. Otherwise a temporary note list
  ''' loads asynchronously. Its first handler sets the icon, and its second removes that handler and
  ''' disposes the list. Each call makes a new temporary list and adds one more closing entry.
  ''' </summary>
  Public Sub UpdateNotesButton(Optional ByVal NewNote As Boolean = False)
    If NewNote = True Then
      Me.DoUpdateNotesButton(True, False)
    Else
      Dim newnotes As New FrmSMNoteList(_setGuid)
      AddHandler newnotes.AsyncLoadCompletedEvent, AddressOf UpdateNoteButtonLoadCompleted
      ' Handlers run in the order they were added, so the icon is updated before this lambda
      ' disposes the list.
      AddHandler newnotes.AsyncLoadCompletedEvent, Sub()
                                                     If newnotes IsNot Nothing Then
                                                       RemoveHandler newnotes.AsyncLoadCompletedEvent, AddressOf UpdateNoteButtonLoadCompleted
                                                       newnotes.Dispose()
                                                       newnotes = Nothing
                                                     End If
                                                   End Sub

      ' If this form closes before the load completes, the temporary list is closed here instead.
      m_formClosingMethods.Add(Sub()
                                 If newnotes IsNot Nothing AndAlso Not newnotes.IsDisposed Then
                                   RemoveHandler newnotes.AsyncLoadCompletedEvent, AddressOf UpdateNoteButtonLoadCompleted
                                   newnotes.Close()
                                   newnotes = Nothing
                                 End If
                               End Sub)

      newnotes.LoadListAsync(_setGuid, False, False, False)
    End If
  End Sub

  ''' <summary>
  ''' A load error shows the error icon. Otherwise the icon depends on whether the returned DataSet
  ''' has rows.
  ''' </summary>
  Private Sub UpdateNoteButtonLoadCompleted(ByVal sender As Object, ByVal p_modelState As ModelState)

    If p_modelState.Exception Is Nothing = False Then
      DoUpdateNotesButton(False, True)
    Else
      Dim dsDataSet As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
      Me.DoUpdateNotesButton(ADOMod.IsDatasetWithRows(dsDataSet), False)
    End If
  End Sub

  ''' <summary>
  ''' The error icon takes priority over the has-notes icon, which takes priority over the plain
  ''' one. The image goes on the small appearance of the Note.Notes tool.
  ''' </summary>
  Private Sub DoUpdateNotesButton(ByVal hasNote As Boolean, ByVal hasError As Boolean)
    Dim noteImage As Bitmap

    If hasError = True Then
      noteImage = My.Resources.Images.Notepad_Error_32
    ElseIf hasNote = True Then
      noteImage = My.Resources.Images.Notepad_Notes_32
    Else
      noteImage = My.Resources.Images.Notepad_32
    End If
    Dim appear As New Infragistics.Win.Appearance
    appear.Image = noteImage
    ToolBar.UltraToolbarsManager1.Tools("Note.Notes").SharedProps.AppearancesSmall.Appearance = appear
  End Sub

  ''' <summary>
  ''' Shows the sync group for CS1000_M1, SL100 and Avaya, and hides it for every other switch type.
  ''' </summary>
  Private Sub updateSingleSyncButton(ByVal setSwitchType As SwitchType)
    Select Case setSwitchType
      Case SwitchType.CS1000_M1, SwitchType.SL100, SwitchType.Avaya
        m_Toolbar.SettingsToolHelper.ShowGroup(SingleSync.ClassName)
        Exit Sub
    End Select
    m_Toolbar.SettingsToolHelper.HideGroup(SingleSync.ClassName)
  End Sub

  Protected Overrides Sub ShowHistory()
    ' Any open history form is closed and cleared first, so the base class always opens a fresh
    ' one.
    If m_frmHistory IsNot Nothing Then
      m_frmHistory.Close()
      m_frmHistory = Nothing
    End If

    MyBase.ShowHistory()
  End Sub

  Protected Overrides Sub ExportToExcel(ByVal exportOption As Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption, Optional ByVal createSummaryReport As Boolean = False)
    Try
      ' Export and print work on the active child form. When there is none, a message is shown,
      ' and any exception is displayed instead of thrown.
      Dim formToPrint = GetActiveChildForm()

      If formToPrint Is Nothing Then
        DisplayMessage.ShowMessage("The current form does not support exporting.", MsgBoxStyle.Information)
        Return
      End If

      formToPrint.ExportToExcel(exportOption, createSummaryReport)
    Catch ex As Exception
      DisplayMessage.ShowErrorForm(Me, ex)
    End Try
  End Sub

  Protected Overrides Sub ExportToPDF(ByVal exportOption As Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption, Optional ByVal createSummaryReport As Boolean = False)
    Try
      Dim formToPrint = GetActiveChildForm()

      If formToPrint Is Nothing Then
        DisplayMessage.ShowMessage("The current form does not support exporting.", MsgBoxStyle.Information)
        Return
      End If

      formToPrint.ExportToPDF(exportOption, createSummaryReport)
    Catch ex As Exception
      DisplayMessage.ShowErrorForm(Me, ex)
    End Try
  End Sub

  Protected Overrides Sub SendToPrinter(ByVal exportOption As Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption, Optional ByVal createSummaryReport As Boolean = False)
    Try
      Dim formToPrint = GetActiveChildForm()

      If formToPrint Is Nothing Then
        DisplayMessage.ShowMessage("The current form does not support printing.", MsgBoxStyle.Information)
        Return
      End If

      formToPrint.SendToPrinter(exportOption, createSummaryReport)
    Catch ex As Exception
      DisplayMessage.ShowErrorForm(Me, ex)
    End Try
  End Sub

  Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
    Try
      ' The base save runs with False so that the listings and script history are saved before
      ' this method decides whether to close.
      Dim successful As Boolean = MyBase.SaveAll(False)
      If successful = False Then Return False
      Dim setDetails As FrmConfSetDetailsNew = DirectCast(m_frmDetails, FrmConfSetDetailsNew)
      ' Refreshes the set GUID, so a set created by this save gets its new GUID for notes and work
      ' orders.
      Me._setGuid = setDetails.confSet.SetGuid


      For Each l As FrmDirectoryLineListings In Me._listings.Values
        ' The first listing that fails to save stops the method with False. Script history and
        ' close are then skipped.
        If l.SaveData() = False Then Return False
      Next

      If Me._scriptHistory Is Nothing = False AndAlso Me._scriptHistory.HasChanges Then
        Me._scriptHistory.TreeController.SaveData()
      End If
      If closeAfterSave Then Close()
      Return True
    Catch ex As Exception
      DisplayMessage.ShowErrorForm(Me, ex)
      Return False
    End Try
  End Function

  Protected Overrides Sub SaveThenNew()
    ' Runs only after a successful save. The new form gets the same callback, actions,
    ' configuration and work order, and opens empty before this one closes.
    If SaveAll(False) Then
      Dim tempWoInfo As WorkOrderInfo = Me.WorkOrderInfo
      Dim newSet As New FrmSetManagementNew(m_callBack, m_basicActions, _configurationType)
      newSet.WorkOrderInfo = tempWoInfo
      newSet.ShowForm(Guid.Empty)
      Close()
    End If
  End Sub

  Private Sub OpenNewWorkOrder(ByVal isTrouble As Boolean)

    ' Stops if the user declines after seeing the orders and troubles already linked to this set.
    If CheckForExistingWoItems() = False Then Return

    ' Loads this set's management row by _setGuid to prefill the order.
    Dim MS As New ModelState("SetManagement.SELECT.GetSetManagementList")
    MS.HashTable("GUID") = _setGuid
    WinController.TransferControl(MS)
    Dim totDataSet As DataSet = CType(MS.HashTable("DataSet"), DataSet)
    Dim data As DataTable = totDataSet.Tables(0)
    Dim dataToSend As FrmParent_WorkOrderMain.BuildWoFromOutside
    ' With no row, the user may open a blank order with no data, or cancel. Otherwise the first
    ' table and the set GUID are passed to the new order.
    If data.Rows.Count < 1 Then
      Dim WType As String = If(isTrouble = True, "Trouble Ticket", "Work Order")
      Dim answer As DialogResult = MessageBox.Show(String.Format("Data from this record is unable to be tranferred to a {0}. Would you still like to open a blank {1}?", WType, WType), String.Format("{0}", WType), MessageBoxButtons.YesNo)
      If answer = Windows.Forms.DialogResult.Yes Then
        dataToSend = Nothing
      Else
        Return
      End If

    Else


      dataToSend = New FrmParent_WorkOrderMain.BuildWoFromOutside(data, woDataComponents.componentType.NotApplicable)
      dataToSend.recGuid = _setGuid
    End If

    Dim frmToLaunch As New FrmParent_WorkOrderMain(Nothing, isTrouble, dataToSend)
    frmToLaunch.ShowForm(Guid.Empty)
  End Sub

End Class
