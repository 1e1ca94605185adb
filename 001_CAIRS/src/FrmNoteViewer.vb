''' <summary>
''' A dialog that shows one note of a record's note list (e.g. the set notes of a configured set)
''' for reading or editing: the note's details, loaded and saved through the list's action keys,
''' with Save and Close and Close. RecordGuid is the note's key; Guid.Empty opens a new note under
''' the parent record.
''' </summary>
Public Class FrmNoteViewer
    Inherits FrmGenericEditDetails

    Private ReadOnly m_recordGuid As Guid
    Private ReadOnly m_parentGuid As Guid
    Private ReadOnly m_allowEdit As Boolean
    Private WithEvents btnSave As New Button With {.Text = "Save and Close", .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private WithEvents btnClose As New Button With {.Text = "Close", .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
    Private m_closingAfterSave As Boolean

    ''' <summary>
    ''' recordGuid: the note (Guid.Empty: a new note under parentGuid); the keys are the note
    ''' list's insert-begin, insert, update and select actions; allowEdit False shows the note
    ''' read-only.
    ''' </summary>
    Public Sub New(ByVal recordGuid As Guid, ByVal parentGuid As Guid, ByVal actionKeyInsertBegin As String, ByVal actionKeyInsert As String, ByVal actionKeyUpdate As String, ByVal actionKeySelect As String, ByVal allowEdit As Boolean)
        MyBase.New(actionKeyInsertBegin, actionKeyInsert, actionKeySelect, actionKeyUpdate)
        m_recordGuid = recordGuid
        m_parentGuid = parentGuid
        m_allowEdit = allowEdit

        Me.Text = "Note"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Dim buttonPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        btnClose.SetBounds(buttonPanel.Width - 88, 7, 80, 26)
        btnSave.SetBounds(buttonPanel.Width - 196, 7, 100, 26)
        buttonPanel.Controls.Add(btnSave)
        buttonPanel.Controls.Add(btnClose)
        Me.Controls.Add(buttonPanel)
        btnSave.Visible = allowEdit
        Me.CancelButton = btnClose
    End Sub

    ''' <summary>The key of the note shown (of a new note once it is saved).</summary>
    Public ReadOnly Property RecordGuid As Guid
        Get
            If GuidFieldValue <> Guid.Empty Then Return GuidFieldValue
            Return m_recordGuid
        End Get
    End Property

    Private Sub FrmNoteViewer_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim loaded As Boolean
        If m_recordGuid = Guid.Empty Then
            loaded = NewRecord(m_parentGuid)
        Else
            loaded = LoadDetails(m_recordGuid, m_parentGuid)
        End If
        If Not loaded Then
            m_closingAfterSave = True
            Me.Close()
            Exit Sub
        End If
        If amcDetails IsNot Nothing Then amcDetails.Enabled = m_allowEdit
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        If Not SaveDetails() Then Exit Sub
        m_closingAfterSave = True
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>Unsaved changes of an editable note: the user saves them, drops them or stays.</summary>
    Private Sub FrmNoteViewer_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If m_closingAfterSave OrElse Not m_allowEdit OrElse Not HasChanges Then Exit Sub
        Select Case DisplayMessage.Show("Save changes before closing?", "Save changes notification", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case DialogResult.Cancel
                e.Cancel = True
            Case DialogResult.Yes
                If SaveDetails() Then
                    Me.DialogResult = DialogResult.OK
                Else
                    e.Cancel = True
                End If
        End Select
    End Sub

End Class
