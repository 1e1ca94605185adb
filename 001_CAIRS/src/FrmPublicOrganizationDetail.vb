' Edits a PublicOrganization record on the generic edit-details form and adds an
' account-management panel to it. The panel loads data for the model's billed assignment only
' after the base load succeeds. It saves only after the base save succeeds, and only if it has
' changes. Its pending changes count toward the form's HasChanges, its account-history grid is
' added to exports, and its FrmMain is refreshed whenever the form is reparented.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.ExportBase

Public Class FrmPublicOrganizationDetail
    Inherits CAIRS.FrmGenericEditDetails

#Region " Windows Form Designer generated code "

#End Region


#Region " Initializor "

    Public Sub New(ByVal p_deleteFunction As DeleteRecordDelegate)
        MyBase.New(New PublicOrganization, p_deleteFunction, False)
        Call Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.amcDetails = Me.amcPublicOrganization

        Me.FormLayoutVersion = 2
        Me.FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    ''' <summary>
    ''' Passes Nothing as the delete function and sets neither amcDetails nor the layout settings.
    ''' </summary>
    Private Sub New()
        MyBase.New(New PublicOrganization, Nothing, False)
        Call Me.InitializeComponent()

    End Sub


#End Region

#Region " load data "

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Each failure returns False at once, so account data is never saved when the base save
        ' fails.
        If MyBase.SaveDetails_AfterSave() = False Then Return False
        If SaveAccountManagement() = False Then Return False
        Return True
    End Function

    Private Function SaveAccountManagement() As Boolean
        ' An unchanged panel counts as success without calling SaveData.
        If Me.cntAccountManagement.HasChanges = False Then Return True
        Return Me.cntAccountManagement.SaveData
    End Function

    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        If MyBase.LoadDetails_AfterLoad(detailRecordGuid) = False Then Return False
        ' The result of LoadData is not checked, so this step succeeds whenever the base load
        ' does.
        Me.cntAccountManagement.LoadData(Me.BilledAssignmentGUIDInModel)
        Return True
    End Function

    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntAccountManagement.grdEquipmentAndServiceAccountHistory, "Accounts"))
    End Sub

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If MyBase.HasChanges Then Return True
            Dim hasChangesInOtherTab As Boolean = False
            ' hasChangesInOtherTab is always False at this point, so the result is simply the
            ' panel's HasChanges.
            If hasChangesInOtherTab = False Then hasChangesInOtherTab = Me.cntAccountManagement.HasChanges
            Return hasChangesInOtherTab
        End Get
    End Property

#End Region

#Region "Form Layout"

    Private Sub Form_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        ' TryCast gives Nothing when the form has no parent form or the parent is not a
        ' FrmGenericEditMain.
        Me.cntAccountManagement.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub

#End Region
End Class
