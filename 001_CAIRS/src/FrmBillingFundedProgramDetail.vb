' Provides the detail editing form for a funded program record, built on the generic edit-details
' base form. After the base loads a record, the form builds a grid tree of related account
' associations and a note manager, and both load asynchronously for that record. The form reports
' unsaved changes when either the base form or the account grid has them. Account grid changes are
' saved before the base after-save step runs.
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.Common

Public Class FrmBillingFundedProgramDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.FundedProgram, Nothing, False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyBase.amcDetails = Me.amcFundedProgram
        FormLayoutVersion = 2
        FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        LoadAccountAssoc(detailRecordGuid)
        LoadNotes()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    'Tree handling
    Private WithEvents m_treeBillingFundedProgramAccountAssoc As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadAccountAssoc(ByVal detailRecordGuid As System.Guid)
        ' Releases any controller from an earlier load before a new one replaces it, so reloading
        ' a record starts fresh.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_treeBillingFundedProgramAccountAssoc)

        Dim actionSetBillingFundedProgramAccountAssoc As New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.BillingFundedProgramAccountAssoc, "Related Account Information")

        m_treeBillingFundedProgramAccountAssoc = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdAccountAssoc.UltraGrid, actionSetBillingFundedProgramAccountAssoc)
        ' Loads all association rows in one pass rather than loading rows on demand.
        m_treeBillingFundedProgramAccountAssoc.UseLoadOnDemand = False

        m_treeBillingFundedProgramAccountAssoc.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

        m_treeBillingFundedProgramAccountAssoc.LoadDataAsync(detailRecordGuid)
    End Sub

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return MyBase.HasChanges OrElse AccountAssocHasChanges
        End Get
    End Property

    Private ReadOnly Property AccountAssocHasChanges() As Boolean
        Get
            ' The asynchronous load may still be running, and until it finishes there is nothing
            ' to compare, so this reports no changes.
            If Not m_treeBillingFundedProgramAccountAssoc.IsDataInitialized Then Return False
            Return m_treeBillingFundedProgramAccountAssoc.HasChanges
        End Get
    End Property

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Once the record has been saved, notes are no longer attached to a new record.
        NoteHelper.IsNewRecord = False
        If AccountAssocHasChanges Then
            ' If the grid fails to save, the base after-save step is skipped and the save is
            ' reported as failed.
            If Not m_treeBillingFundedProgramAccountAssoc.SaveData() Then Return False
        End If
        Return MyBase.SaveDetails_AfterSave()
    End Function

    Private Sub m_treeBillingFundedProgramAccountAssoc_AfterRowAdded( _
    ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) _
    Handles m_treeBillingFundedProgramAccountAssoc.AfterRowAdded
        ' Links each added association row to the funded program shown in this form.
        e.rowManagerForNewRow.UpdateFieldIfFound(Schema.BillingFundedProgramAccountAssoc.Fields.FundedProgramGuid.ToString, Me.GuidFieldValue)
    End Sub

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        ' Appended after the base form's export objects, so the account grid comes last in the
        ' list.
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.m_treeBillingFundedProgramAccountAssoc, "Funded Program Related Account Information"))
    End Sub

    Private Property NoteHelper() As UIHelper.Note.NoteManager
    Private Sub LoadNotes()
        Unique.Utilities.ObjectHelper.DisposeExistingObject(NoteHelper)
        Me.NoteHelper = New UIHelper.Note.NoteManager(Me.NoteManagerControl1, Me.amcDetails.TableName)
        Me.NoteHelper.LoadNotesAsync(Me.GuidFieldValue, Me.IsNewRecord)
    End Sub

End Class
