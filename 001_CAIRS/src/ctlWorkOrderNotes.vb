Imports Unique.CAIRS.Common.ExportBase

Public Class ctlWorkOrderNotes

    Private m_noteManager As UIHelper.Note.NoteManager

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub LoadNotesAsync(ByVal p_workOrderGuid As Guid)
        ' The previous manager is disposed so that repeated loads do not leave two managers bound
        ' to one control.
        Utilities.ObjectHelper.DisposeExistingObject(m_noteManager)
        m_noteManager = New UIHelper.Note.NoteManager(Me.NoteManagerControl1, "WorkOrderMain")
        m_noteManager.LoadNotesAsync(p_workOrderGuid, False)
    End Sub

    Public Function CreateNoteExportObject() As ExportableBaseObject
        ' LoadNotesAsync must run first, or m_noteManager is Nothing.
        Return m_noteManager.CreateNoteExportObject
    End Function


End Class
