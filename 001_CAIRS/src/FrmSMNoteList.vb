' Lists the notes of one set and opens note viewers for adding or editing them. The constructor
' passes the Settings action names to the base list form and keeps the set GUID as the search key.
' EditSelectedRecord and NewRecord open FrmNoteViewer modally with the same SetNotes action names,
' and NoteClosed disposes each viewer and reloads the list once it closes. LoadListAsync is a
' separate loading path: it records its options, builds the model state and starts an asynchronous
' transfer, and AsyncLoadCompleted then binds the result to the grid and raises
' AsyncLoadCompletedEvent whether or not the load failed.
Imports CAIRSCommon = Unique.CAIRS.Common
Imports Unique.Utilities
Imports MR = Unique.Meta
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Cairs
Imports Unique.CoreBase

Public Class FrmSMNoteList
#Region "Declarations and Initialization"

    Inherits CAIRSDetailsListForm

    ''' <summary>
    ''' Both flags are stored by LoadListAsync and read later by AsyncLoadCompleted when it
    ''' initializes the grid controls.
    ''' </summary>
    Private m_Editable As Boolean
    Private m_setExtendedProperties As Boolean

#End Region

#Region "Form Overrides"

    Public Overrides Sub EditSelectedRecord()

        ' A row number below 1 means nothing is selected, so the user is told and no viewer opens.
        If SelectedRowNumberInGrid < 1 Then
            DisplayMessage.Show("Please select a record to edit.",
                                              Application.ProductName,
                                              MessageBoxButtons.OK,
                                              MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim theGUID = SelectedGuid()
        ' If this list already owns a viewer for the same record, that viewer is brought forward
        ' instead of opening a second one.
        For Each OwnedForm As FrmNoteViewer In OwnedForms

            If theGUID = OwnedForm.RecordGuid Then
                OwnedForm.Activate()
                Exit Sub
            End If
        Next
        ' Passes the selected note's GUID together with the set GUID held in m_searchGuid.
        Dim noteView As New FrmNoteViewer(theGUID, m_searchGuid, "SetNotes.INSERT.BEGIN", "SetNotes.INSERT", "SetNotes.UPDATE", "SetNotes.SELECT", True)
        AddHandler noteView.FormClosed, AddressOf NoteClosed
        ' ShowDialog blocks until the viewer closes, so NoteClosed has already disposed it and
        ' reloaded the list before the next statement runs.
        noteView.ShowDialog(Me)
        AddHandler Me.FormClosing, Sub()
                                       If noteView IsNot Nothing AndAlso Not noteView.IsDisposed Then
                                           noteView.Close()
                                       End If
                                   End Sub
    End Sub

    Public Overrides Function NewRecord() As Boolean
        ' Same as editing but with Guid.Empty in place of a record GUID; it returns True once the
        ' dialog closes, whether or not a note was saved.
        Dim noteView As New FrmNoteViewer(Guid.Empty, m_searchGuid, "SetNotes.INSERT.BEGIN", "SetNotes.INSERT", "SetNotes.UPDATE", "SetNotes.SELECT", True)
        AddHandler noteView.FormClosed, AddressOf NoteClosed
        noteView.ShowDialog(Me)
        Return True
    End Function

#End Region

#Region "Constructors"

    Public Sub New(setGuid As Guid)
        ' Settings runs here, before InitializeComponent, so the base form gets its action names
        ' at construction.
        MyBase.new(Settings)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_searchGuid = setGuid
    End Sub

#End Region

#Region "Other Methods"

    ''' <summary>
    ''' Detaches itself before disposing the viewer, then reloads the list so any saved change
    ''' shows.
    ''' </summary>
    Private Sub NoteClosed(sender As Object, e As FormClosedEventArgs)
        Dim frmVeiwer = CType(sender, FrmNoteViewer)
        RemoveHandler frmVeiwer.FormClosed, AddressOf NoteClosed
        frmVeiwer.Dispose()
        ReloadConnctionList()
    End Sub

    Public Sub ReloadConnctionList()
        ' Reloads for the set GUID that was given to the constructor.
        LoadList(Me.SearchGuid, True)
    End Sub
    ''' <summary>
    ''' Maps each list action to its SetNotes model action name.
    ''' </summary>
    Public Shared Function Settings() As TabListHelper
        Dim h As TabListHelper = New TabListHelper
        With h
            .Caption = "Set Notes"
            .ActionItems.Delete = New TabListHelper.TabActions.ActionItem("SetNotes.DELETE")
            .ActionItems.Insert = New TabListHelper.TabActions.ActionItem("SetNotes.INSERT")
            .ActionItems.InsertBegin = New TabListHelper.TabActions.ActionItem("SetNotes.INSERT.BEGIN")
            .ActionItems.List = New TabListHelper.TabActions.ActionItem("SetNotes.LIST")
            .ActionItems.SelectRecord = New TabListHelper.TabActions.ActionItem("SetNotes.SELECT")
            .ActionItems.Update = New TabListHelper.TabActions.ActionItem("SetNotes.UPDATE")
        End With

        Return h
    End Function
#End Region
#Region "Set Extended Properties Load List"

    Public Overridable Function LoadListAsync(searchGuid As Guid, Optional setExtendedProperties As Boolean = False, Optional editable As Boolean = False, Optional ByVal includeSwitchGUID As Boolean = False) As Boolean
        m_searchGuid = searchGuid
        ' m_isLoaded is cleared first, so the returned value is True only if AsyncLoadCompleted
        ' already ran and succeeded before TransferControlAsync returned; otherwise it stays
        ' False.
        m_isLoaded = False
        m_Editable = editable
        m_setExtendedProperties = setExtendedProperties

        LoadList_BuildModelState()

        Try
            ' Exceptions thrown while starting the transfer are shown here, with UniqueException
            ' as a warning and any other exception as an error.
            WinController.TransferControlAsync(m_modelState, AddressOf AsyncLoadCompleted)
        Catch exp As Unique.Utilities.UniqueException
            DisplayMessage.ShowErrorForm(Me, exp, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning)
        Catch exp As Exception
            DisplayMessage.ShowErrorForm(Me, exp, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error)
        End Try

        Return m_isLoaded
    End Function

    Public Event AsyncLoadCompletedEvent(sender As Object, p_modelState As ModelState)
    Private Sub AsyncLoadCompleted(sender As Object, p_modelState As ModelState)
        ' An exception carried in the returned state is handed to the grid instead of binding any
        ' data.
        If p_modelState.Exception IsNot Nothing Then
            GridControl1.LoadException = p_modelState.Exception
        Else
            GridControl1.LoadException = Nothing

            LoadList_BeforeBindToGrid()

            GridControl1.InitControl(m_modelState, m_Editable, m_setExtendedProperties, True)
            GridSearchControl1.InitControl(GridControl1, "", m_setExtendedProperties, False)

            ' m_isLoaded turns True only when the post-load step reports success.
            If LoadList_AfterDataLoaded(SearchGuid) Then
                m_isLoaded = True
            End If

        End If
        ' Raised on success and failure alike, so listeners can check p_modelState.Exception
        ' themselves.
        RaiseEvent AsyncLoadCompletedEvent(sender, p_modelState)
    End Sub
#End Region

    Private Sub FrmSMNoteList_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the handlers attached to this form through the shared helper once the form has
        ' closed.
        Unique.Utilities.EventHelper.RemoveAllEventHandlers(Me)
    End Sub
End Class
