' Hosts the edit window for one office hunt group: a ribbon group built before the base
' constructor runs, the group's details form, and a member-list child window created on first use.
' Ribbon clicks arrive in ManageCustomActions, which routes General to the details form and the
' Members, Add Member and Delete Member keys to Do_Members, Do_AddMembers and Do_DeleteMembers.
' The member actions share one FrmOfficeHuntGroupMembers instance kept in m_frmMemberList. Each of
' them requires the hunt group to be saved first, because the member list is built from the saved
' record's GUID and from the switch and site GUIDs in the first display row.
Imports System
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.ADOMod
Imports Schema = Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Actions
Imports Unique.DTO.Table
Imports Unique.CAIRS.UI.Common

Public Class FrmOfficeHuntGroup
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Tool keys shared by GetSettings, which registers them on the ribbon, and
    ''' ManageCustomActions, which matches them. Built by concatenation, they read
    ''' "OfficeHunt.Members", "OfficeHunt.Members.Add" and "OfficeHunt.Members.Delete", so changing
    ''' ClassName changes all three together.
    ''' </summary>
    Friend Class OfficeHuntMembers
        
        Friend Const ClassName As String = "OfficeHunt" 
        Friend Const Members As String = ClassName & ".Members" 
        Friend Const AddMembers As String = Members & ".Add" 
        Friend Const DeleteMembers As String = Members & ".Delete" 
    End Class

#Region "Data Members"
    ''' <summary>
    ''' Shared because it is assigned inside the shared GetSettings; each new form overwrites it
    ''' with its own popup tool.
    ''' </summary>
    Private Shared m_subMemberMenu As PopupMenuTool
    ''' <summary>
    ''' Created on first use by Do_Members and kept for later calls. It is reset to Nothing when its
    ''' list fails to load, so the next call tries again.
    ''' </summary>
    Private m_frmMemberList As FrmOfficeHuntGroupMembers
#End Region

#Region "Subforms"
    ''' <summary>
    ''' Begins a new member row. Unsaved detail edits must be saved first, and a declined or failed
    ''' save stops here. If the member list is not open yet, it is created through Do_Members(True),
    ''' which keeps the current child window in front. The second Nothing check covers a declined
    ''' save or a failed load inside Do_Members.
    ''' </summary>
    Private Sub Do_AddMembers()
        If m_frmDetails.amcDetails.HasChanges Then
            If DisplayMessage.Show("Changes must be saved before you can continue. Would you like to save changes now?","Unsaved Changed",MessageBoxButtons.YesNo,MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If Not SaveAll(False) Then Exit Sub
            Else
                Exit Sub
            End If
        End If


        If m_frmMemberList Is Nothing Then Do_Members(True)
        If m_frmMemberList Is Nothing Then Exit Sub

        m_frmMemberList.NewRecord()
    End Sub

    ''' <summary>
    ''' Same save and creation steps as Do_AddMembers, then asks the member list to delete its
    ''' selected row, passing this form as owner.
    ''' </summary>
    Private Sub Do_DeleteMembers()
        If m_frmDetails.amcDetails.HasChanges Then
            If DisplayMessage.Show("Changes must be saved before you can continue. Would you like to save changes now?","Unsaved Changed",MessageBoxButtons.YesNo,MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If Not SaveAll(False) Then Exit Sub
            Else
                Exit Sub
            End If
        End If

        If m_frmMemberList Is Nothing Then Do_Members(True)
        If m_frmMemberList Is Nothing Then Exit Sub

        m_frmMemberList.DeleteSelectedRecord(Me, True)
    End Sub


    ''' <summary>
    ''' Opens or shows the member list. When RecordExistsVerification fails, the user must save
    ''' before members can be linked; answering No leaves the list unopened.
    ''' </summary>
    Private Sub Do_Members(Optional ByVal suppressShow As Boolean = False)
        If Not RecordExistsVerification() Then
            If DisplayMessage.Show("Before continuing, the current record must be saved.  Save changes now?", "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            Else
                If Not SaveAll(False) Then
                    Exit Sub
                End If
            End If
        End If

        ' The member list takes the hunt group GUID plus SwitchGUID and SiteGUID read from row 0
        ' of the display table, so that table needs at least one row at this point.
        If m_frmMemberList Is Nothing Then
            'Note: If your not constructing, you need to pass true to the LoadList below "AlreadyLoaded".  This can also apply to other forms that need a refresh every time it is loaded.
            m_frmMemberList = New FrmOfficeHuntGroupMembers(m_frmDetails.GuidFieldValue,CType(AMC.DisplayTable.Rows(0)(Schema.OfficeHuntGroup.Fields.SwitchGUID.ToString),guid),CType(AMC.DisplayTable.Rows(0)(Schema.OfficeHuntGroup.Fields.SiteGUID.ToString),guid))
            m_frmMemberList.MdiParent = Me
            ' On a failed load the half-built window is disposed and the field cleared, so a
            ' non-Nothing m_frmMemberList is always a loaded list.
            If Not m_frmMemberList.LoadList(m_frmDetails.GuidFieldValue, True, False, False) Then
                m_frmMemberList.Dispose()
                m_frmMemberList = Nothing
                Exit Sub
            End If
        End If

        ' With suppressShow the list is shown, but the MDI child that was active beforehand is
        ' activated again, so Add and Delete can open the list without bringing it to the front.
        If suppressShow Then
            Dim currentForm As Form = ActiveMdiChild
            m_frmMemberList.Show()
            currentForm.Activate()
        Else
            m_frmMemberList.Show()
        End If
    End Sub
#End Region


#Region "Constructors"
    Public Sub New(ByVal p_callBack As Callback, displayOption as CAIRSMenuForm.CommonFormDisplayOptions, ByVal actionKeyInsertBegin As String, ByVal actionKeyInsert As String, ByVal actionKeySelect As String, ByVal actionKeyUpdate As String, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing, Optional ByVal settings As ControlUtilities.UltraToolbar.ToolHelper = Nothing)
        MyBase.New(p_callBack, actionKeyInsertBegin, actionKeyInsert, actionKeySelect, actionKeyUpdate, deleteFunction, GetSettings())

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

#Region "Methods"

    ''' <summary>
    ''' Shared because its result is passed to MyBase.New, where instance members cannot yet be
    ''' used. The Members popup is a segmented state button, and its dropdown holds Add Member and
    ''' Delete Member.
    ''' </summary>
    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper("Office Hunt Group", 0L)

        With helper
            .BeginNewGroup()
            .AddStateButtonTool("General", "General", My.Resources.Images.Office_Hunt_Group_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

            m_subMemberMenu = .AddPopupMenuTool(OfficeHuntMembers.Members, "Members", My.Resources.Images.Office_Hunt_Group_Configuration, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
            .AddToolToPopupMenu(m_subMemberMenu, OfficeHuntMembers.AddMembers, "Add Member", My.Resources.Images.Office_Hunt_Group_Add_16, Nothing)
            .AddToolToPopupMenu(m_subMemberMenu, OfficeHuntMembers.DeleteMembers, "Delete Member", My.Resources.Images.Office_Hunt_Group_Delete_16, Nothing)

            .FinishNewGroup("Show", "Show", False)
        End With

        Return helper
    End Function

    ''' <summary>
    ''' Keys not matched here fall through to the base class, so the standard toolbar actions still
    ''' run.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case "General" : m_frmDetails.Activate()
            Case OfficeHuntMembers.Members : Do_Members()
            Case OfficeHuntMembers.AddMembers : Do_AddMembers()
            Case OfficeHuntMembers.DeleteMembers : Do_DeleteMembers()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

        ' resize the window to force a repaint
        Me.Size = New Size(Me.Width - 1, Me.Height - 1)
        Me.Size = New Size(Me.Width + 1, Me.Height + 1)
    End Sub

    ''' <summary>
    ''' After the base load, the General tool is marked checked so the ribbon matches the details
    ''' form being shown; the base result is returned unchanged.
    ''' </summary>
    Protected Overrides Function ShowForm_LoadData(detailRecordValue As Object, relatedStateItemKey As String) As Boolean
        Dim returnValue = MyBase.ShowForm_LoadData(detailRecordValue, relatedStateItemKey)
        ToolBar.UpdateToolCheckedValue("General")
        Return returnValue
    End Function

    ''' <summary>
    ''' Always passes False for allowEditParent to the base, whatever value the caller supplies.
    ''' </summary>
    Protected Overloads Overrides Function ShowForm_LoadData(ByVal detailRecordGuid As Guid, ByVal parentRecordGuid As Guid, ByVal parentFieldName As String, Optional ByVal allowEditParent As Boolean = False) As Boolean
        Dim returnValue = MyBase.ShowForm_LoadData(detailRecordGuid, parentRecordGuid, parentFieldName, False)
        Return returnValue
    End Function

    ''' <summary>
    ''' Checks the General tool again once the details have loaded successfully.
    ''' </summary>
    Protected Overrides Sub ShowFormAfterDetailsLoadedSuccessfully()
        MyBase.ShowFormAfterDetailsLoadedSuccessfully()

        ToolBar.UpdateToolCheckedValue("General")


    End Sub
#End Region

End Class
