' Edits a single DSN directory record and offers the same Manage Lists ribbon group as the DSN
' list form, which opens the country, region and state pick-list editors. The constructor builds
' the action and the toolbar through shared functions before the base constructor runs. The action
' stays in a shared field that supplies the Publish Listing field name. That field's default is
' written when a new record is shown and written again after save-then-new.
Option Explicit On
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Actions.Interfaces
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CoreBase.ActionBase
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports CAIRS.ControlUtilities.Generic

Partial Public Class FrmDSNMain
    Inherits FrmGenericEditMain

#Region "Private Member Variables"
    ''' <summary>
    ''' Shared by every instance and replaced on each construction by GetAction.
    ''' </summary>
    Private Shared m_action As Unique.CAIRS.Common.Actions.OperatorDSN

    ''' <summary>
    ''' Keys must match between GetSettings and ManageCustomActions for the buttons to open their
    ''' editors.
    ''' </summary>
    Private Class CustomKeys
        Public Const ManageLists As String = "ManageLists"
        Public Const ManageCountryList As String = "ManageCountryList"
        Public Const ManageRegionList As String = "ManageRegionList"
        Public Const ManageStateList As String = "ManageStateList"
    End Class


#End Region
#Region "Sub New"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New( _
     ByVal p_callBack As Callback, _
     ByVal displayOption As Long, _
     ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        ' GetAction and GetSettings(displayOption) run before the base constructor, which receives
        ' their results; displayOption is only forwarded to the ToolHelper.
        MyBase.New(p_callBack, GetAction, GetSettings(displayOption), deleteFunction)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
    Private Shared Function GetAction() As Unique.CAIRS.Common.Actions.OperatorDSN
        m_action = New Unique.CAIRS.Common.Actions.OperatorDSN
        Return m_action
    End Function
    Private Shared Function GetSettings(ByVal displayOption As Long) As ToolHelper

        Dim tools As ToolHelper = New ToolHelper("DSN Directory", displayOption)
        tools.BeginNewGroup()
        tools.AddStateButtonTool(CustomKeys.ManageCountryList, "Country", My.Resources.Images.Global_Changes_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        tools.AddStateButtonTool(CustomKeys.ManageRegionList, "Region", My.Resources.Images.Global_Changes_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        tools.AddStateButtonTool(CustomKeys.ManageStateList, "State", My.Resources.Images.Global_Changes_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        tools.FinishNewGroup(CustomKeys.ManageLists, "Manage Lists", False)
        Return tools


    End Function
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Each click builds a new action object for its pick list; any other key goes to the base
        ' handling.
        Select Case e.Tool.Key

            Case CustomKeys.ManageCountryList
                ShowPickListEditor(New Unique.CAIRS.Common.Actions.OperatorCountry, "Country List")
            Case CustomKeys.ManageRegionList
                ShowPickListEditor(New Unique.CAIRS.Common.Actions.OperatorRegion, "Region List")
            Case CustomKeys.ManageStateList
                ShowPickListEditor(New Unique.CAIRS.Common.Actions.OperatorState, "State List")
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' The pick-list form gets a ToolHelper with only a caption, so it has no custom tool group.
    ''' </summary>
    Private Sub ShowPickListEditor(actionClass As IActionBasic, caption As String)
        Dim actionSet As UniqueActionSet = New UniqueActionSet(actionClass, caption)
        Dim tools As ToolHelper = New ToolHelper(caption)
        Dim frmListMain As FrmGenericListMain = New FrmGenericListMain(tools, actionSet)
        frmListMain.ShowForm()
    End Sub

    ''' <summary>
    ''' Base defaults are applied first, so this value wins for the Publish Listing field. Existing records
    ''' are left unchanged.
    ''' </summary>
    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()

        MyBase.ShowForm_SetOtherDefaultFieldValues()
        If m_frmDetails.IsNewRecord Then
            ' The field name comes from the shared action set in GetAction.
            Dim fnPublishListing As String = m_action.DisplayInsertUpdate.SchemaRef.Fn(Unique.CAIRS.Common.Schema.OperatorDSN.Fields.Publish_Listing)
            m_frmDetails.amcDetails.CurrentFieldValue(fnPublishListing, False, False, False) = True
        End If
    End Sub
    ''' <summary>
    ''' Save-then-new creates a fresh blank record, so the Publish Listing default is applied again; without
    ''' this, only the first new record would get it.
    ''' </summary>
    Protected Overrides Sub SaveThenNew_AfterNew(newRecordGuid As Guid)
        MyBase.SaveThenNew_AfterNew(newRecordGuid)
        ' Calls the override above, so the base defaults run again as well before Publish Listing
        ' is set to True.
        ShowForm_SetOtherDefaultFieldValues()


    End Sub
End Class
