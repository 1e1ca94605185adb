' Edit window for set types: it builds a ribbon toolbar of image, button-layout and
' switch-assignment tools, then routes each tool click to the detail form it creates. The base
' class receives the SetTypeManagement insert, select and update command names plus the toolbar
' from GetSettings. CreateDetailsForm stores the detail form in frmDetails, and the tool handlers
' forward to that field, so it must be set before tools are clicked. Saving also goes through the
' detail form, and the window closes only after that save succeeds.
Imports Unique.CAIRS.Common.Actions
Imports Unique.UI.Editors
Imports Unique.CoreBase
Imports Unique.Base
Imports Unique.Base.Infrastructure
Imports Unique.Framework.Switches
Imports Unique.Cairs
Imports Unique.CAIRS.Common

Public Class frmSetManagementMain
    Inherits FrmGenericEditMain

    Private WithEvents frmDetails As frmSetManagementDetail

    ''' <summary>
    ''' Tool keys shared by GetSettings and ManageCustomActions; renaming one without updating its
    ''' Case leaves the tool falling through to the base handler.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const LoadImage As String = "LoadImage"
        Public Const BtnAddSwitches As String = "AddSwitch"
        Public Const BtnDelSwitches As String = "DelSwitch"

        Public Const SelectButtonMode As String = "SelectButtonMode"
        Public Const AlignButtonLeft As String = "AlignButtonLeft"
        Public Const AlignButtonRight As String = "AlignButtonRight"
        Public Const MakeSameSize As String = "MakeSameSize"
        Public Const MakeVerticalSpacingEqual As String = "MakeVerticalSpacingEqual"
    End Class

    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper("Set Type", 0L)

        helper.BeginNewGroup()
        helper.AddStateButtonTool(CustomKeys.LoadImage, "Load Image", My.Resources.Images.Load_Image_36, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.FinishNewGroup("Image", "Image", False)

        helper.BeginNewGroup()
        ' The popup gets one item per SetTypeButtonModel in List, each keyed by its ToolKey;
        ' ManageCustomActions matches clicks against the same list and keys.
        Dim btnTypeMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool = helper.AddPopupMenuTool("TypeToAdd", "Button Type to Add", My.Resources.Images.BtnStandardBtn18, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Default)

        For Each typeButton As Unique.Framework.Switches.Model.SetTypeButtonModel In Unique.Framework.Switches.Model.SetTypeButtonModel.List
            helper.AddToolToPopupMenu(btnTypeMenu, typeButton.ToolKey, typeButton.Caption, Nothing, Nothing)
        Next

        ' These layout tools act on the buttons already placed on the detail form; each maps to
        ' one detail-form method in ManageCustomActions.
        helper.AddButtonTool(CustomKeys.SelectButtonMode, "Select Buttons", My.Resources.Images.Select32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.AlignButtonLeft, "Align Button Lefts", My.Resources.Images.Border_Left_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.AlignButtonRight, "Align Button Rights", My.Resources.Images.Border_Right_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.MakeSameSize, "Make Same Size", My.Resources.Images.Border_Inner_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.MakeVerticalSpacingEqual, "Make Vertical Spacing Equal", My.Resources.Images.Border_Horizontal_Inner_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.FinishNewGroup("Buttons", "Button Management", False)

        helper.BeginNewGroup()
        helper.AddButtonTool(CustomKeys.BtnAddSwitches, "Add Switch Assignment", My.Resources.Images.Switch_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.BtnDelSwitches, "Delete Switch Assignment", My.Resources.Images.Delete_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.FinishNewGroup("Switches", "Switch Assignment Options", False)

        Return helper
    End Function

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, "SetTypeManagement.INSERT.BEGIN", "SetTypeManagement.INSERT", "SetTypeManagement.SELECT", "SetTypeManagement.UPDATE", deleteFunction, GetSettings)
        Me.InitializeComponent()
    End Sub

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim setMgmt As Unique.Framework.Switches.Model.SetTypeButtonModel = Nothing

        ' Button-type items are checked first: a match sets the detail form's BtnType and returns,
        ' so such a key never reaches the Select below, even if it equals a CustomKeys value.
        ' String.Equals here compares ordinally and case-sensitively.
        For Each temp As Unique.Framework.Switches.Model.SetTypeButtonModel In Unique.Framework.Switches.Model.SetTypeButtonModel.List
            If String.Equals(e.Tool.Key, temp.ToolKey) Then
                setMgmt = temp
                frmDetails.BtnType = setMgmt
                Return
            End If
        Next

        Select Case e.Tool.Key
            Case CustomKeys.SelectButtonMode
                ' Clearing BtnType leaves no button type chosen for adding, which is what this
                ' tool uses as select mode.
                frmDetails.BtnType = Nothing
            Case CustomKeys.AlignButtonLeft
                frmDetails.AlignButtonLeft()
            Case CustomKeys.AlignButtonRight
                frmDetails.AlignButtonRight()
            Case CustomKeys.MakeSameSize
                frmDetails.MakeButtonsSameSize()
            Case CustomKeys.MakeVerticalSpacingEqual
                frmDetails.MakeButtonVerticalSpacingEqual()
            Case CustomKeys.LoadImage
                LoadPicture()
            Case CustomKeys.BtnAddSwitches
                CreateNewSwitchAssignment()
            Case CustomKeys.BtnDelSwitches
                DeleteSwitchAssignment()
            Case Else
                ' Any key not matched above goes to the base implementation.
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Returns False and keeps the window open when the detail form's save fails; only a successful
    ''' save can close it.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        If Not frmDetails.SaveAll Then
            Return False
        End If

        If closeAfterSave Then
            Me.Close()
        End If

        Return True
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Kept in a WithEvents field so the detail form's selection event is wired to
        ' FeatureButtonEnable and the tool handlers can reach it; the base call then finishes
        ' setting up the form.
        frmDetails = New frmSetManagementDetail
        Return MyBase.CreateDetailsForm_AfterFormCreated(frmDetails)
    End Function

#Region " Button Functions "
    Private Sub CreateNewSwitchAssignment()
        ' This path checks for a missing detail form and shows a message instead of calling into
        ' it.
        If frmDetails Is Nothing Then
            DisplayMessage.ShowMessage("Detail form must be loaded before assignment to a switch can occur.", MsgBoxStyle.OkOnly, Nothing)
            Return
        End If

        frmDetails.NewSwitchAssignment()
    End Sub

    Private Sub DeleteSwitchAssignment()
        frmDetails.DeleteSwitchAssignment()
    End Sub

#End Region

    Private Sub LoadPicture()
        frmDetails.LoadNewImage()
    End Sub

    ''' <summary>
    ''' Handles the detail form's selection event; the body is empty, so the event changes nothing
    ''' on this window.
    ''' </summary>
    Private Sub FeatureButtonEnable(ByVal switchSelected As String) Handles frmDetails.AvayaSelected
    End Sub
End Class
