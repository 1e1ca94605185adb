' Sets up the Circuit menu tree form. A shared settings builder supplies the banner, caption,
' image list and Circuit.* action keys, plus two custom groups for circuit types and circuit name
' templates, to the base constructor. SetViews registers named views, and DoViewGrouping maps the
' chosen view name to a list action key passed to InitForm, recording it in m_lastViewKey. The
' tree controller is switched to search on demand, and editing goes through
' Frm_SettingsCircuitMain, wired to this form's callback and delete routine. RelatedActions
' extends that edit form's security group with dropdown and layout action classes.
Imports System.ComponentModel
Imports CAIRS.ControlUtilities.GridTreeController
Imports System.Drawing
Imports Infragistics.Win.UltraWinToolbars
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.Base
Imports Unique.CAIRS.Common.Schema.Join
Imports Unique.Utilities
Imports Unique.Utilities.Debug
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Actions

Public Class Frm_Circuit
  Inherits CAIRSMenuTreeForm


#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' The settings are built fresh for each instance before the base constructor runs, and the
  ''' designer components are created only after it returns.
  ''' </summary>
  Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
    MyBase.New(GetSettings(), e)
    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub

  Public Sub New()
    ' No menu event arguments are supplied here; the Nothing is typed so the call reaches the same
    ' base constructor as the other overload.
    MyBase.New(GetSettings(), CType(Nothing, NewCAIRSMenuFormEventArgs))
    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub
#End Region

  ''' <summary>
  ''' This must be Shared because it is evaluated inside the MyBase.New argument list, before the
  ''' instance exists.
  ''' </summary>
  Private Shared Function GetSettings() As MenuListHelper
    Dim oSettings As New MenuListHelper
    oSettings.BannerImage = My.Resources.Images.Circuit_24
    oSettings.Caption = "Circuit"

    'ImageList
    Dim oImageList As New System.Windows.Forms.ImageList
    ' Keep this insertion order. Positions add=0, delete=1, select=2, CircuitType=3 and
    ' CircuitNameTemplate=4 match the numbers passed to InsertBegin, Delete, SelectRecord and the
    ' circuit type and name template groups below.
    oImageList.TransparentColor = Color.Transparent
    oImageList.Images.Add("add", My.Resources.Images.Circuit_16)
    oImageList.Images.Add("delete", My.Resources.Images.Circuit_16)
    oImageList.Images.Add("select", My.Resources.Images.Circuit_16)
    oImageList.Images.Add("CircuitType", My.Resources.Images.Circuit_configuration_16)
    oImageList.Images.Add("CircuitNameTemplate", My.Resources.Images.Circuit_information_16)
    oSettings.ImageList = oImageList

    'ActionItem
    oSettings.ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("Circuit.DELETE", 1, Nothing)
    oSettings.ActionItems.Insert = New MenuListHelper.MenuActions.ActionItem("Circuit.INSERT", -1, Nothing)
    oSettings.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("Circuit.INSERT.BEGIN", 0, Nothing)
    oSettings.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("Circuit.LIST", -1, Nothing)
    oSettings.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("Circuit.SELECT", 2, Nothing)
    oSettings.ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("Circuit.UPDATE", -1, Nothing)

    'CW-1759 : Add Circuitype link in Circuit Tree to manage circuit types using banner icon and banner image
    Dim circuitTypeActionSet As ControlUtilities.Generic.UniqueActionSet
    ' Builds a group so circuit types can be listed, inserted, updated and deleted from this form;
    ' the two Nothing arguments leave those slots without an action key.
    circuitTypeActionSet = _
      New ControlUtilities.Generic.UniqueActionSet( _
          "CircuitType.LIST", _
          Nothing, _
          "CircuitType.INSERT", _
          "CircuitType.UPDATE", _
          "CircuitType.DELETE", _
          Nothing)
    circuitTypeActionSet.CustomCaption = "Manage Circuit Types"
    circuitTypeActionSet.ImageForBanner = My.Resources.Images.Circuit_configuration_24
    ' The 3 selects the CircuitType image added fourth to the image list, so that insertion order
    ' must not change.
    oSettings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(circuitTypeActionSet, 3))

    'CW-2817 Add Add, Update and Delete link to CircuitNameTemplate in the Circuit main form
    Dim circuitNameTemplateActionSet As ControlUtilities.Generic.UniqueActionSet
    ' This uses the same argument layout as the circuit type set, with CircuitNameTemplate keys.
    circuitNameTemplateActionSet = New ControlUtilities.Generic.UniqueActionSet("CircuitNameTemplate.LIST", _
          Nothing,
          "CircuitNameTemplate.INSERT",
          "CircuitNameTemplate.UPDATE",
          "CircuitNameTemplate.DELETE",
          Nothing)

    circuitNameTemplateActionSet.CustomCaption = "Manage Circuit Name Templates"
    circuitNameTemplateActionSet.ImageForBanner = My.Resources.Images.Circuit_information_24
    ' The 4 selects the CircuitNameTemplate image, which is the fifth entry in the image list.
    oSettings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(circuitNameTemplateActionSet, 4))

    Return oSettings
  End Function

  Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
    ' The edit form receives this form's CallBack and ExecuteDeleteRecord, so its updates and
    ' deletes run through routines of this tree form, together with the current display option.
    Return New Frm_SettingsCircuitMain(
      AddressOf CallBack,
      DisplayOptionForForm,
      AddressOf ExecuteDeleteRecord)
  End Function

  ''' <summary>
  ''' This holds the view name last handled by DoViewGrouping, set after InitForm has run for that
  ''' view.
  ''' </summary>
  Private m_lastViewKey As String
  Private Const mc_ViewByActiveAccount As String = "Circuit By Active Account"
  Private Const mc_ViewByLocation As String = "Circuit Segment By Location"
  Private Const mc_ViewConnectivity As String = "Circuit Segment Connectivity"
  Private Const mc_ViewDetailList As String = "Detail List"

  ''' <summary>
  ''' When testOnly is set, the method reports success without registering any view. Each SetView
  ''' call passes a key and then a caption, and the fixed views use the same text for both.
  ''' </summary>
  Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
    If testOnly Then
      Return True
    End If
    Dim theName As String
    Dim caption As String

    ' Circuit Name
    Dim oCircuitAlternateNameList As New Unique.CAIRS.Common.Schema.View.CircuitAlternateNameList
    ' The alternate name field name becomes the view key. DoViewGrouping recomputes it the same
    ' way, so both places must keep using the same field.
    theName = oCircuitAlternateNameList.Fn((CircuitAlternateNameList.Fields.Alternate_Name))
    caption = "Alternate Names"
    SetView(theName, caption)

    SetView(mc_ViewByActiveAccount, mc_ViewByActiveAccount)
    SetView(mc_ViewByLocation, mc_ViewByLocation)
    SetView(mc_ViewConnectivity, mc_ViewConnectivity)
    SetView(mc_ViewDetailList, mc_ViewDetailList)

    Return True
  End Function

  ''' <summary>
  ''' For example, "Circuit Segment By Location" leads to InitForm("Circuit.LIST.ByLocation"), and
  ''' any name not matched below falls back to the plain Circuit.LIST action.
  ''' </summary>
  Protected Overrides Sub DoViewGrouping(ByVal columnName As String)

    Select Case columnName
      Case (New Unique.CAIRS.Common.Schema.View.CircuitAlternateNameList).Fn((Unique.CAIRS.Common.Schema.View.CircuitAlternateNameList.Fields.Alternate_Name))
        InitForm("CircuitAlternateName.LIST")
      Case mc_ViewDetailList
        InitForm("Circuit.LIST.Detail")
      Case mc_ViewByActiveAccount
        InitForm("Circuit.LIST.ByActiveAccount")
      Case mc_ViewByLocation
        InitForm("Circuit.LIST.ByLocation")
      Case mc_ViewConnectivity
        InitForm("Circuit.LIST.Connectivity")
      Case Else
        InitForm("Circuit.LIST")
    End Select

    ' The key is recorded only after InitForm, so it names the view that was just loaded.
    m_lastViewKey = columnName

  End Sub

  Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As UniqueGridTreeController
    ' The base class builds the controller for the given list key, and every view of this form
    ' then gets search on demand.
    Dim treeController As UniqueGridTreeController = MyBase.CreateTreeController(listActionKey)

    treeController.UseSearchOnDemand = True
    Return treeController
  End Function

  ''' <summary>
  ''' This starts from the edit form's security group and adds the action classes behind the two
  ''' custom groups under "Dropdown Management", plus the form layout classes under "Form Layout".
  ''' </summary>
  Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

    Dim oGroup As Unique.CAIRS.Common.Actions.ActionSecurityGroup = Frm_SettingsCircuitMain.RelatedActions()

    oGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CircuitType(), "Dropdown Management")
    oGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CircuitNameTemplate(), "Dropdown Management")

    oGroup.AddActionClass(New Unique.CAIRS.Common.Actions.FormLayout(), "Form Layout")
    oGroup.AddActionClass(New Unique.CAIRS.Common.Actions.FormSharedLayout(), "Form Layout")

    Return oGroup

  End Function

End Class
