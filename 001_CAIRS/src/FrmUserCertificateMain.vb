' Provides the edit window for one user certificate. Its ribbon has General, Sites, Orgs and TCO
' Groups state buttons and a User Activity button, and ManageCustomActions routes their clicks to
' methods that open child forms as MDI children of this window. Each child form is built on first
' use and loaded with the record's GuidFieldValue. It is kept in a field and shown again through
' ShowSubForm on later clicks. HasChanges checks those same fields and SaveAll_AfterSave saves
' them in a fixed order, so a child that was never opened is passed to the base helpers as
' Nothing.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions

Partial Public Class FrmUserCertificateMain
    Inherits FrmGenericEditMain

#Region "Custom Keys"
    ''' <summary>
    ''' Tool keys shared by GetSettings, which registers the ribbon tools, and ManageCustomActions,
    ''' which dispatches clicks on them, so a key changed in one place must still match the other.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        ''' <summary>
        ''' ViewDetailsItem is not added to the ribbon in GetSettings, but ManageCustomActions
        ''' handles it the same way as ViewDetails.
        ''' </summary>
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"

        Public Const ViewSites As String = "ViewSites"
        Public Const ViewOrgs As String = "ViewOrgs"
        Public Const ViewTcoGroups As String = "ViewTcoGroups"
        Public Const UserActivity As String = "UserActivity"

        Public Const ViewUnfinishedFeatures As String = "ViewUnfinishedFeatures"
    End Class
#End Region

    ''' <summary>
    ''' The base constructor receives the UserCertificate actions and the ribbon layout; GetSettings
    ''' is Shared because it runs inside the MyBase.New call, before this instance exists.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.UserCertificate(), GetSettings(displayOption), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("User Certificate", displayOption)

        settings.BeginNewGroup()
        ' The four state buttons in the Show group switch between the general details and the
        ' associated lists, and all of them share the option set named StaySelected.
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewSites, "Sites", My.Resources.Images.Sites_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewOrgs, "Orgs", My.Resources.Images.Org_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewTcoGroups, "TCO Groups", My.Resources.Images.Subscriber_Manager_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.FinishNewGroup("Show", "Show", False)

        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.UserActivity, "User Activity", My.Resources.Images.User_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        settings.FinishNewGroup("Activity", "Activity", False)

        ' Tells the ribbon helper which state tool stands for the details view.
        settings.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return settings
    End Function

    ''' <summary>
    ''' Child forms are created on first use and kept for the life of this window, so edits made in
    ''' them survive switching views until SaveAll_AfterSave saves them.
    ''' </summary>
    Private _frmSites As FrmGenericSiteListAssoc
    Private _frmOrgs As FrmGenericOrgListAssoc
    Private _frmTcoGroups As FrmTcoGroupsForUsers
    Private FrmUnfinished As FrmGenericListDetails
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetailsFromRibbon()
            Case CustomKeys.ViewSites
                ShowSites()
            Case CustomKeys.ViewOrgs
                ShowOrgs()
            Case CustomKeys.ViewTcoGroups
                ShowTcoGroups()
            Case CustomKeys.UserActivity
                ShowUserActivity()
            ' Keys not defined in CustomKeys fall through to the base form's standard handling.
            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select
    End Sub

    ''' <summary>
    ''' Builds the beta-feature list once over the UserBetaFeature actions, loads it for this
    ''' record's GUID and then shows it like the other child forms.
    ''' </summary>
    Private Sub ShowUnfinishedFeatures()
        If (FrmUnfinished Is Nothing) Then
            Dim actionSet As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.UserBetaFeature(), Nothing)

            FrmUnfinished = New FrmGenericListDetails(actionSet, True, True)
            ' Rows added to the beta-feature grid are linked to this user by
            ' AddUnfinishedFeatureRow.
            AddHandler FrmUnfinished.AfterRowAdded, AddressOf AddUnfinishedFeatureRow
            FrmUnfinished.MdiParent = Me
            FrmUnfinished.LoadListAsync(Me.GuidFieldValue)
        End If
        ShowSubForm(FrmUnfinished)
    End Sub

    Private Sub AddUnfinishedFeatureRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs)
        ' Writes the edited record's GUID into the new row's UserGUID field.
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.UserBetaFeature.Fields.UserGUID.ToString, Me.GuidFieldValue)
    End Sub

    Private Sub ShowUserActivity()
        Try
            Dim userGuid As Guid
            ' DetailRecordGUID is converted rather than cast, and an empty GUID means no activity
            ' log is opened.
            userGuid = GuidHelper.ObjectToGuid(Me.DetailRecordGUID)
            If userGuid <> Guid.Empty Then
                Dim form As New FrmSecurityLogList
                ' When ShowForm returns False, the log window is disposed here because no other
                ' reference to it is kept.
                If form.ShowForm(userGuid) = False Then
                    form.Dispose()
                    form = Nothing
                End If
            End If
        Catch ex As System.Exception
            ' Any failure while opening the log is reported to the user instead of escaping the
            ' click handler.
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    Private Sub ShowSites()
        If _frmSites Is Nothing Then
            _frmSites = New FrmGenericSiteListAssoc(New Unique.CAIRS.Common.Actions.Users())
            _frmSites.MdiParent = Me
            _frmSites.LoadListAsync(Me.GuidFieldValue)
        End If
        MyBase.ShowSubForm(_frmSites)
    End Sub
    Private Sub ShowOrgs()
        If _frmOrgs Is Nothing Then
            _frmOrgs = New FrmGenericOrgListAssoc(New Unique.CAIRS.Common.Actions.Users())
            _frmOrgs.MdiParent = Me
            _frmOrgs.LoadListAsync(Me.GuidFieldValue)
        End If
        MyBase.ShowSubForm(_frmOrgs)
    End Sub

    Private Sub ShowTcoGroups()
        If (_frmTcoGroups Is Nothing) Then
            _frmTcoGroups = New FrmTcoGroupsForUsers()
            ' Unlike Sites and Orgs, the TCO groups form loads synchronously and reports failure;
            ' on failure it is disposed and the field is reset to Nothing, so the next click tries
            ' again from scratch.
            If (_frmTcoGroups.LoadData(Me.GuidFieldValue) = False) Then
                _frmTcoGroups.Dispose()
                _frmTcoGroups = Nothing
                Exit Sub
            End If
        End If

        ' MdiParent is set on every call here, not only when the form is created.
        _frmTcoGroups.MdiParent = Me
        MyBase.ShowSubForm(_frmTcoGroups)
    End Sub


    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        Dim result As Boolean

        result = MyBase.SaveAll(closeAfterSave)

        Return result
    End Function

    ''' <summary>
    ''' Returns True as soon as the base form or any child form reports changes; children that were
    ''' never opened are still Nothing when passed to StandardDataFormHasChanges.
    ''' </summary>
    Friend Overrides Function HasChanges() As Boolean

        If MyBase.HasChanges Then Return True
        If StandardDataFormHasChanges(_frmSites) Then Return True
        If StandardDataFormHasChanges(_frmOrgs) Then Return True
        If StandardDataFormHasChanges(_frmTcoGroups) Then Return True
        If StandardDataFormHasChanges(FrmUnfinished) Then Return True

        Return False
    End Function

    Protected Overrides Function SaveAll_AfterSave(ByRef closeAfterSave As Boolean) As Boolean
        ' The details form is saved first and only when it has changes, and a failed save stops
        ' everything that follows.
        If MyBase.m_frmDetails.HasChanges() Then
            If (MyBase.m_frmDetails.SaveDetails(True) = False) Then Return False
        End If

        ' Child forms are saved one at a time, and the first failure returns False, leaving later
        ' children unsaved and the window open.
        If (MyBase.SaveStandardDataForm(_frmSites) = False) Then Return False
        If (MyBase.SaveStandardDataForm(_frmOrgs) = False) Then Return False
        If (MyBase.SaveStandardDataForm(_frmTcoGroups) = False) Then Return False
        If (MyBase.SaveStandardDataForm(FrmUnfinished) = False) Then Return False

        ' InitCallBack runs only after every save has succeeded, and before the window is
        ' optionally closed.
        InitCallBack()

        If (closeAfterSave = True) Then
            Me.Close()
        End If

        Return True
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmUserCertificateDetail()
    End Function
End Class
