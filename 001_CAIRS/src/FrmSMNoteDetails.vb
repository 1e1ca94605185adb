' Shows one set note for entry or editing and saves it back through the amcNote control. Each
' constructor stores the parent set GUID and the caller's reload callback, builds a ModelState
' named for the starting action, and then runs InitForm. InitForm sends that state through
' WinController, hands it to amcNote and writes the parent set GUID into the note's SetMainGUID
' field. Saving chooses insert or update by whether a note GUID was supplied, and on success calls
' the reload callback before closing.
Imports UniqueUtility = Unique.Utilities.Utility
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CoreBase
Imports CAIRSCommon = Unique.CAIRS.Common
Imports MR = Unique.Meta

Public Class FrmSMNoteDetails
    Inherits CAIRS.CAIRSMainFormBase

    ''' <summary>
    ''' Parent set GUID that InitForm writes into the note's SetMainGUID field, which ties a new
    ''' note to its set.
    ''' </summary>
    Private m_setGuid As Guid
    Private m_modState As Unique.Utilities.ModelState
    Private m_dataSet As DataSet
    Private m_theGrid As UltraGrid

    ''' <summary>
    ''' Stays Guid.Empty when the first constructor is used, and SaveButton_Click reads that as a
    ''' new note to insert.
    ''' </summary>
    Private m_setNoteGUID As Guid
    Private m_reloadNotes As ReloadSetNoteListDelegate

    Public Sub InitForm()

        Try
            ' Runs before the HashTable lookup and amcNote.Initialize, so both of those see the
            ' state after the transfer.
            WinController.TransferControl(m_modState)
            m_dataSet = m_modState.HashTable("DataSet")

            amcNote.Initialize(m_modState)
            m_theGrid = amcNote.TheGrid

            amcNote.CurrentFieldValue(CAIRSCommon.Schema.SetNotes.Fields.SetMainGUID.ToString()) = m_setGuid

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error)
        End Try
    End Sub


    Public Sub New(setGUID As Guid, p_reloadNotesCallBack As ReloadSetNoteListDelegate)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_setGuid = setGUID
        Me.m_modState = New ModelState("SetNotes.INSERT.BEGIN")
        Me.m_reloadNotes = p_reloadNotesCallBack
        InitForm()

    End Sub

    Public Sub New(setGUID As Guid, setNoteGUID As Guid, p_reloadNotesCallBack As ReloadSetNoteListDelegate)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.m_setGuid = setGUID
        Me.m_setNoteGUID = setNoteGUID
        Me.m_modState = New ModelState("SetNotes.SELECT")
        ' Puts the note to load under the "GUID" key before InitForm sends the state.
        Me.m_modState.HashTable("GUID") = setNoteGUID
        Me.m_reloadNotes = p_reloadNotesCallBack
        InitForm()
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Close()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Dim result As Boolean

        If m_setNoteGUID = Guid.Empty Then
            result = amcNote.Save("SetNotes.INSERT", True, True)
        Else
            result = amcNote.Save("SetNotes.UPDATE", True, True)
        End If

        If result Then
            ' Lets the owning list refresh before this form closes.
            m_reloadNotes.Invoke()
            Me.Close()
        Else
            DisplayMessage.Show("There was an error saving the Subscriber Note.",
                                              Application.ProductName,
                                              MessageBoxButtons.OK,
                                              MessageBoxIcon.Error)
        End If

    End Sub

    Public Delegate Sub ReloadSetNoteListDelegate()
End Class
