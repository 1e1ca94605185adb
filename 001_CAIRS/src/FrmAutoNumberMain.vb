' Sets up the Auto Number Setup edit form and its ribbon. The ribbon has two tool groups: one for
' standard mask parts, with four direct buttons and an "Add Field" popup holding four field parts,
' and one for incrementing parts. A ribbon click goes first to the detail form and reaches the
' base class only if the detail form does not handle it. The detail form comes from
' CreateDetailsForm, and its MaskRefreshed event turns the incrementing group off while the mask
' already has an increment part.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.Cairs
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.BOWrapper
Imports Unique.Framework.AutoNumber.Model.Parts
Imports Infragistics.Win

Public Class FrmAutoNumberMain
    Inherits FrmGenericEditMain

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        ''' <summary>
        ''' Composite key built from ViewDetails, giving "ViewDetails.ShowItem".
        ''' </summary>
        Public Const ViewDetailsItem As String = ViewDetails & ".ShowItem"
        Public Const ViewAddFieldDropdown As String = "ViewAddFieldDropdown"
        ''' <summary>
        ''' The same key names the group in GetSettings and selects it in AfterMaskRefreshed, so
        ''' both uses must match.
        ''' </summary>
        Public Const GroupIncrement As String = "keyIncrementingMaskPart"
    End Class

    Private m_frmAutoDetail As FrmAutoNumberDetail

    Public Sub New(p_callBack As Callback, displayOption As Long, deleteFunction As CAIRS.FrmGenericEditDetails.DeleteRecordDelegate)

        ' GetSettings must be Shared because it runs inside the MyBase.New argument list, before
        ' the instance exists.
        MyBase.New(p_callBack, New AutoNumberSchema, GetSettings(displayOption), deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Shared Function GetSettings(displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As ControlUtilities.UltraToolbar.ToolHelper

        settings = New ControlUtilities.UltraToolbar.ToolHelper("Auto Number Setup", displayOption)

        ' Tools added between BeginNewGroup and FinishNewGroup are collected under the key passed
        ' to FinishNewGroup.
        settings.BeginNewGroup()
        AddButtonTool(settings, New DatePart)
        AddButtonTool(settings, New JulianDatePart)
        AddButtonTool(settings, New RandomPart)
        AddButtonTool(settings, New TextPart)

        Dim popField As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        ' The field parts below are placed in this popup rather than directly on the ribbon.
        popField = settings.AddPopupMenuTool(CustomKeys.ViewAddFieldDropdown, "Add Field", My.Resources.Images.Add16, RibbonToolSize.Normal, Nothing, DropDownArrowStyle.Default)
        AddButtonTool(settings, New OrgPart, popField)
        AddButtonTool(settings, New EquipmentNamePart, popField)
        AddButtonTool(settings, New EquipmentItemSerialNumberPart, popField)
        AddButtonTool(settings, New EquipmentItemPropertyIDPart, popField)
        settings.FinishNewGroup("keyStandardMaskParts", "Add Standard Mask Parts", False)

        settings.BeginNewGroup()
        ' This group's key is what AfterMaskRefreshed uses to enable or disable all four buttons
        ' together.
        AddButtonTool(settings, New CalendarYearIncrementPart)
        AddButtonTool(settings, New DayIncrementPart)
        AddButtonTool(settings, New MonthIncrementPart)
        AddButtonTool(settings, New FiscalYearIncrementPart)
        settings.FinishNewGroup(CustomKeys.GroupIncrement, "Add Incrementing Mask Part", False)

        Return settings

    End Function

    ''' <summary>
    ''' The button key is the part's Key, so the key of a clicked tool tells ManageCustomActions
    ''' which part to add. The caption is "Add " followed by the part's Label.
    ''' </summary>
    Private Shared Sub AddButtonTool(settings As CAIRS.ControlUtilities.UltraToolbar.ToolHelper, whichPart As IMaskPart)
        settings.AddButtonTool(whichPart.Key, _
                       "Add " & whichPart.Label, My.Resources.Images.Add16, RibbonToolSize.Normal, _
                       False, whichPart.UserHelpText, False, True, -1)
    End Sub

    ''' <summary>
    ''' This overload puts the part into the given popup menu instead of adding a standalone ribbon
    ''' button, and it keeps the same key and caption scheme.
    ''' </summary>
    Private Shared Sub AddButtonTool(settings As CAIRS.ControlUtilities.UltraToolbar.ToolHelper, whichPart As IMaskPart, popField As PopupMenuTool)
        settings.AddToolToPopupMenu(popField, whichPart.Key, "Add " & whichPart.Label, Nothing, Nothing)
    End Sub

#Region " Manage Ribbon Items "
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Dim KeyValue As String = e.Tool.Key

        ' The detail form gets the first chance at the key, and True means it handled the click.
        ' This relies on CreateDetailsForm having already assigned m_frmAutoDetail.
        If m_frmAutoDetail.ManageCustomActions(e.Tool.Key) Then
            Exit Sub
        End If

        MyBase.ManageCustomActions(sender, e)

    End Sub

#End Region

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmAutoDetail = New FrmAutoNumberDetail
        AddHandler m_frmAutoDetail.MaskRefreshed, AddressOf AfterMaskRefreshed
        Return m_frmAutoDetail
    End Function

    Private Sub AfterMaskRefreshed(sender As Object, e As FrmAutoNumberDetail.MaskRefreshedEventArgs)
        Dim showButtons As Boolean

        ' For example, when the mask already holds a month increment part, HasIncrementPart is
        ' True and showButtons is False. All four incrementing buttons are then disabled, so no
        ' second increment part can be added from the ribbon.
        showButtons = Not e.MaskBuilder.HasIncrementPart

        ToolHelper.EnableRibbonActionsByGroup(CustomKeys.GroupIncrement, showButtons)

    End Sub

    Private Sub FrmAutoNumberMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The guard covers a form closed before CreateDetailsForm ran. Removing the handler
        ' releases the detail form's reference to this form.
        If m_frmAutoDetail IsNot Nothing Then
            RemoveHandler m_frmAutoDetail.MaskRefreshed, AddressOf AfterMaskRefreshed
        End If
    End Sub
End Class
