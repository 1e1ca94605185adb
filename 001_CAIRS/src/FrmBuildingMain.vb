' Hosts the building editor on top of the generic edit main form, adding ribbon groups for
' details, quick-stat sub-forms, GPS location, connection path ranges and file attachments. Ribbon
' clicks reach ManageCustomActions, which either shows a sub-form or opens a connection path
' dialog; when such a dialog returns OK, the terminal details form reloads its related data.
' Sub-forms are created on first use, parented to this form, loaded with the details form's GUID
' and kept in fields until ListClearAttachedForms disposes them. Range operations first pass
' TestModifyRangeAllowed, which needs an existing record with no unsaved changes.
#Region " Imports "
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Objects
#End Region

Public Class FrmBuildingMain
    Inherits FrmGenericEditMain

#Region " Custom keys "

    ''' <summary>
    ''' Ribbon tool keys; each string must match the key given to the ToolHelper in GetSettings so
    ''' the Select Case in ManageCustomActions can route the click.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const ViewPathAvailability As String = "ViewPathAvailability"
        Public Const ViewFillPercentage As String = "ViewFillPercentage"
        Public Const ViewConnectionService As String = "ViewConnectionService"
        Public Const ViewConnectivityReport As String = "ViewConnectivityReport"
        Public Const TerminalConnectionPaths As String = "TerminalConnectionPaths"
        Public Const AddRange As String = "AddRange"
        Public Const DeleteRange As String = "DeleteRange"
        Public Const ModifyRange As String = "ModifyRange"
        Public Const MoveRange As String = "MoveRange"
        Public Const AddGPSLocation As String = "Add GPS Location"
    End Class

#End Region

#Region " Declarations "
#Region " Forms "
    ''' <summary>
    ''' Cached sub-forms; Nothing means not yet created, failed to load, or cleared by
    ''' ListClearAttachedForms, and the matching Show routine then builds a fresh one.
    ''' </summary>
    Private m_frmPathAvailability As FrmTab_BuildingAssignments
    Private m_frmFillPercentage As FrmBuildingFillPercentage
    Private m_frmServiceReport As FrmBuildingConnectionService


#End Region


#End Region

#Region " Constructor "
    ''' <summary>
    ''' GetSettings is Shared because an argument to MyBase.New cannot use instance members before
    ''' the base constructor has run.
    ''' </summary>
    Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.Building, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Each BeginNewGroup/FinishNewGroup pair wraps the tools added between them into one ribbon
    ''' group, named by the first FinishNewGroup argument and captioned by the second.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ToolHelper
        Dim hpr As New ToolHelper("Building", displayOption)
        hpr.BeginNewGroup()

        hpr.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Building_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        Call AddHistoryStateButtonTool(hpr)
        hpr.FinishNewGroup("Show", "Show", False)


        hpr.BeginNewGroup()
        hpr.AddStateButtonTool(CustomKeys.ViewPathAvailability, "Path Availability", My.Resources.Images.Connections_information_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        hpr.AddStateButtonTool(CustomKeys.ViewConnectionService, "Connection Service", My.Resources.Images.Building_Service_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        hpr.AddStateButtonTool(CustomKeys.ViewFillPercentage, "Fill Percentage", My.Resources.Images.Fill_Percentage_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        hpr.AddStateButtonTool(CustomKeys.ViewConnectivityReport, "Connectivity Report", My.Resources.Images.Building_Service_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        hpr.FinishNewGroup("QuickStats", "Quick Stats", False)


        hpr.BeginNewGroup()
        hpr.AddButtonTool(CustomKeys.AddGPSLocation, "Add GPS Location", My.Resources.Images.Building_search_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        hpr.FinishNewGroup("GPSLocation", "Location", False)

        hpr.BeginNewGroup()
        hpr.AddButtonTool(CustomKeys.AddRange, "Add Range", My.Resources.Images.Connections_add_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        hpr.AddButtonTool(CustomKeys.DeleteRange, "Delete Range", My.Resources.Images.Connections_delete_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        hpr.AddButtonTool(CustomKeys.ModifyRange, "Modify Range", My.Resources.Images.Connections_configuration_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        hpr.AddButtonTool(CustomKeys.MoveRange, "Move Range", My.Resources.Images.Connections_move_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        ' The connection path group takes its key from CustomKeys.TerminalConnectionPaths rather
        ' than a literal.
        hpr.FinishNewGroup(CustomKeys.TerminalConnectionPaths, "Connection Paths", False)

        FrmGenericEditMain.AddFileAttachmentsGroup(hpr, New Actions.Building)

        ' Marks the General button as the tool that stands for the details view.
        hpr.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return hpr
    End Function

#End Region

#Region " Delete "
    ''' <summary>
    ''' Handles deleting an object from the details form.
    ''' </summary>
    Friend Overrides Sub Delete()
        MyBase.Delete()
    End Sub
#End Region


#Region " Public functions "

    ''' <summary>
    ''' With startControl Nothing every control is enabled; otherwise buttons stay enabled and other
    ''' controls are enabled only when their top is at least 5 pixels above startControl's top.
    ''' Example: startControl at Y=100 enables a control at Y=95 and disables one at Y=96.
    ''' </summary>
    Private Sub DisableControlsFromSpecifiedControl(ByVal startControl As Control)
        Dim enable As Boolean
        For Each c As Control In Me.Controls
            If startControl Is Nothing Then
                enable = True
            ElseIf TypeOf c Is Button Then
                enable = True
            Else
                enable = (c.Location.Y <= startControl.Location.Y - 5)
            End If
            c.Enabled = enable
        Next c
    End Sub

    ''' <summary>
    ''' Only the group keyed ViewDetails is switched, following enableTerminalActions.
    ''' </summary>
    Private Sub EnableCustomActions(ByVal enableTerminalActions As Boolean, ByVal enableFrameActions As Boolean)
        EnableRibbonActionsByGroup(m_Toolbar.UltraToolbarsManager1, CustomKeys.ViewDetails, enableTerminalActions)
    End Sub

    ''' <summary>
    ''' Typed view of the base details form; the DirectCast throws if the details form is another
    ''' type, and CreateDetailsForm always builds a FrmBuildingTerminalDetails, so the cast holds.
    ''' </summary>
    Private ReadOnly Property FrmDetails() As FrmBuildingTerminalDetails
        Get
            Return DirectCast(m_frmDetails, FrmBuildingTerminalDetails)
        End Get
    End Property
    Private Sub AddGPSLocation()
        FrmDetails.AddGPSLocation()
    End Sub
#End Region


#Region " Ribbon clicks "
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Starts as Cancel so only a dialog branch that returns OK triggers the reload at the end;
        ' every other branch leaves it unchanged.
        Dim result As DialogResult = DialogResult.Cancel
        Select Case e.Tool.Key

            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                Call ShowDetailsFromRibbon()

            Case CustomKeys.ViewPathAvailability
                Call ShowPathAvailability()

            Case CustomKeys.ViewFillPercentage
                Call ShowFillPercentage()

            Case CustomKeys.ViewConnectionService
                Call ShowConnectionService()

            Case CustomKeys.ViewConnectivityReport
                ShowConnectivityReport()

            Case CustomKeys.AddRange
                If TestModifyRangeAllowed() Then
                    Dim frm As New FrmBuildingManageConnectionPaths
                    result = frm.ShowAddRange(Me.m_frmDetails.GuidFieldValue, Me, FrmDetails.GetSelectedTerminal)
                End If

            Case CustomKeys.ModifyRange
                If TestModifyRangeAllowed() Then
                    Dim frm As New FrmBuildingManageConnectionPaths
                    result = frm.ShowModifyRange(Me.m_frmDetails.GuidFieldValue, Me, FrmDetails.GetSelectedTerminal)
                End If

            Case CustomKeys.MoveRange
                If TestModifyRangeAllowed() Then
                    Dim frm As New FrmBuildingManagerConnectionMove
                    result = frm.ShowMoveRange(Me.m_frmDetails.GuidFieldValue, Me)
                End If

            Case CustomKeys.DeleteRange
                ' Checked before TestModifyRangeAllowed so a new record gets this message instead
                ' of the save prompt; the Return also skips the reload.
                If Me.m_frmDetails.IsNewRecord Then
                    DisplayMessage.Show("This is a new record.  There is no information to delete.")
                    Return
                End If
                If TestModifyRangeAllowed() Then
                    Dim frm As New FrmBuildingManageConnectionPaths
                    result = frm.ShowDeleteRange(Me.m_frmDetails.GuidFieldValue, Me, FrmDetails.GetSelectedTerminal)
                End If

            Case CustomKeys.AddGPSLocation
                AddGPSLocation()

            Case Else
                ' Unhandled keys, such as history and attachment tools, fall through to the base
                ' form.
                MyBase.ManageCustomActions(sender, e)

        End Select
        If result = System.Windows.Forms.DialogResult.OK Then
            ManageCustomActions_ReloadRelatedTerminalConnectionPathData()
        End If

    End Sub

    ''' <summary>
    ''' Guarded because FrmDetails is Nothing when no details form exists yet.
    ''' </summary>
    Private Sub ManageCustomActions_ReloadRelatedTerminalConnectionPathData()
        If FrmDetails IsNot Nothing Then
            FrmDetails.RefreshRelatedData()
        End If
    End Sub

#End Region

#Region " Show details "
    ''' <summary>
    ''' After the base form shows the details view, the ViewDetails group is enabled again, undoing
    ''' the disabling done when a sub-form is shown.
    ''' </summary>
    Protected Overrides Sub ShowDetails(ByVal savePreference As Boolean)
        MyBase.ShowDetails(savePreference)
        EnableCustomActions(True, False)
    End Sub
#End Region

#Region " Show sub-forms "
    Private Sub ShowPathAvailability()
        ' Created once and then reused; later clicks only bring the cached form forward without
        ' reloading it.
        If m_frmPathAvailability Is Nothing Then
            m_frmPathAvailability = New FrmTab_BuildingAssignments
            m_frmPathAvailability.SkipReloadOnNew = True
            m_frmPathAvailability.FormDisplayOption = Me.FormDisplayOption
            m_frmPathAvailability.MdiParent = Me
            ' IF load fails, then don't show.
            ' ...  Show the details form instead.
            If Not m_frmPathAvailability.LoadData(m_frmDetails.GuidFieldValue) Then
                ' On load failure the half-built form is disposed and the field reset, so the next
                ' click tries again; the user is returned to the details view.
                m_frmPathAvailability.Dispose()
                m_frmPathAvailability = Nothing
                ShowDetails(False)
                Exit Sub
            End If
        End If
        ShowSubForm(Me.m_frmPathAvailability)
        EnableCustomActions(False, True)
    End Sub
    ''' <summary>
    ''' showAfterLoad False lets a caller load the form without displaying it; the return value
    ''' reports whether the form exists and loaded.
    ''' </summary>
    Private Function ShowFillPercentage(Optional ByVal showAfterLoad As Boolean = True) As Boolean
        If m_frmFillPercentage Is Nothing Then
            m_frmFillPercentage = New FrmBuildingFillPercentage
            m_frmFillPercentage.SkipReloadOnNew = True
            m_frmFillPercentage.FormDisplayOption = Me.FormDisplayOption
            If Not m_frmFillPercentage.LoadData(m_frmDetails.GuidFieldValue) Then
                m_frmFillPercentage.Dispose()
                m_frmFillPercentage = Nothing
                ShowDetails(False)
                Return False
            End If
            ' Unlike the other sub-forms, the parent is set only after a successful load.
            m_frmFillPercentage.MdiParent = Me
        End If
        If showAfterLoad Then
            ShowSubForm(Me.m_frmFillPercentage)
            EnableCustomActions(False, False)
        End If
        Return True

    End Function

#Region " Building service and connectivity reports "
    Private Sub ShowConnectionService()
        If Me.m_frmServiceReport Is Nothing Then
            m_frmServiceReport = New FrmBuildingConnectionService
            m_frmServiceReport.SkipReloadOnNew = True
            m_frmServiceReport.FormDisplayOption = Me.FormDisplayOption
            m_frmServiceReport.MdiParent = Me
            ' IF load fails, then don't show.
            ' ...  Show the details form instead.
            If Not m_frmServiceReport.LoadData(m_frmDetails.GuidFieldValue) Then
                m_frmServiceReport.Dispose()
                m_frmServiceReport = Nothing
                ShowDetails(False)
                Exit Sub
            End If
        End If
        ShowSubForm(Me.m_frmServiceReport)
        EnableCustomActions(False, False)
    End Sub
    Private m_frmBldgConnReport As FrmBuildingConnectivityReport
    Private Sub ShowConnectivityReport()
        If m_frmBldgConnReport Is Nothing Then
            m_frmBldgConnReport = New FrmBuildingConnectivityReport
            m_frmBldgConnReport.SkipReloadOnNew = True
            m_frmBldgConnReport.FormDisplayOption = Me.FormDisplayOption
            m_frmBldgConnReport.MdiParent = Me
            ' The result of this load is not checked, so the form is shown and cached whatever the
            ' outcome.
            m_frmBldgConnReport.LoadListAsync(m_frmDetails.GuidFieldValue)
        End If
        ShowSubForm(Me.m_frmBldgConnReport)
        EnableCustomActions(False, False)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Returns True only for an existing record whose details form has no unsaved changes, or whose
    ''' changes the user agrees to save and SaveAll reports as saved. Example: the user edits a
    ''' terminal and clicks Add Range; answering No returns False and no dialog opens, while Yes
    ''' followed by a failed save also returns False.
    ''' </summary>
    Private Function TestModifyRangeAllowed() As Boolean
        ' RecordExistsVerification runs first, so an unsaved record never reaches the save prompt.
        If Not Me.RecordExistsVerification() Then Return False

        If FrmDetails IsNot Nothing AndAlso FrmDetails.HasChanges Then
            If DisplayMessage.Show("Before adding/changing/deleting connection paths, all changes must be saved." & vbCrLf & "Would you like to save changes now?" _
                                   , "Save changes" _
                                   , MessageBoxButtons.YesNo _
                                   , MessageBoxIcon.Question) = DialogResult.Yes Then
                If Not SaveAll(False) Then Return False
            Else
                Return False
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' Disposing and clearing each field makes the next Show call rebuild the sub-form and load it
    ''' with the current record's GUID instead of showing stale data.
    ''' </summary>
    Protected Overrides Sub ListClearAttachedForms()
        Call ObjectHelper.DisposeExistingObject(Me.m_frmPathAvailability)
        Me.m_frmPathAvailability = Nothing
        Call ObjectHelper.DisposeExistingObject(Me.m_frmFillPercentage)
        Me.m_frmFillPercentage = Nothing
        Call ObjectHelper.DisposeExistingObject(Me.m_frmServiceReport)
        Me.m_frmServiceReport = Nothing
        Call ObjectHelper.DisposeExistingObject(Me.m_frmBldgConnReport)
        Me.m_frmBldgConnReport = Nothing
    End Sub

    ''' <summary>
    ''' Left empty so cellEditMode keeps the value it had when passed in.
    ''' </summary>
    Protected Overrides Sub GridOverrideCellEditModeOnDetailsForm(ByVal columnName As String, ByRef cellEditMode As Infragistics.Win.UltraWinGrid.Activation)
    End Sub

    ''' <summary>
    ''' Read only in CreateDetailsForm, so it affects a details form only when that form is created
    ''' after it is set.
    ''' </summary>
    Public Property TerminalNameSelected As String

#Region "Create Details Page"
    ''' <summary>
    ''' This is the form FrmDetails casts back to; m_deleteFunction comes from the constructor's
    ''' deleteFunction argument.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmBuildingTerminalDetails(m_deleteFunction, TerminalNameSelected)
    End Function

#End Region

#Region "Related Actions"
    ''' <summary>
    ''' Builds the security group rooted in the Building action: terminal, connection and path
    ''' classes under "Terminal", frame and block classes under "Frame", plus a list-key item for
    ''' Path Availability. The activity log and connection path forms then add their own related
    ''' actions to the same group.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.CAIRS.Common.Actions.ActionSecurityGroup
        Dim secGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Building)
        secGroup.AddActionClass(New Unique.CAIRS.Common.Actions.Terminal, "Terminal")
        secGroup.AddActionClass(New Unique.CAIRS.Common.Actions.TerminalConnection, "Terminal")
        secGroup.AddActionClass(New Unique.CAIRS.Common.Actions.TerminalConnectionPath, "Terminal")
        secGroup.AddActionClass(New Unique.CAIRS.Common.Actions.TerminalFrame, "Frame")
        secGroup.AddActionClass(New Unique.CAIRS.Common.Actions.TerminalBlock, "Frame")
        secGroup.AddActionItemKey(New Unique.CAIRS.Common.Actions.Connectivity, "Path Availability", Unique.DTO.Table.ActionSecurity.ActionTypes.ListKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)
        FrmActivityLogByRecord.RelatedActionsAdd(secGroup)
        FrmBuildingManageConnectionPaths.RelatedActionsAdd(secGroup)
        Return secGroup
    End Function


#End Region

End Class
