' Edits the HTML body of one note record in a formatted link editor, bound to the first row of the
' schema-named table in the form's dataset. Loading creates and fills that row if the table is
' empty, copies the body into the editor and lists the field groups of the optional document.
' Picking a group fills the field list, and double-clicking a field inserts its formatted name
' into the editor. Change detection compares the editor text with the stored body, and validation
' writes the text back, so both rely on the row that loading guarantees.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Document
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Infragistics.Win.FormattedLinkLabel
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinListView
Imports Unique.CAIRS.Common.Globals

Public Class FrmEditDocumentTemplateDetail
    Inherits FrmGenericEditDetails

    Private m_schDocument As IClsHTMLNoteSchema
    Private m_docFields As UniqueDocumentBase

    ''' <summary>
    ''' Leaves m_schDocument and m_docFields as Nothing, while the load, change and save members all
    ''' read m_schDocument, so those members depend on one of the public constructors being used.
    ''' </summary>
    Private Sub New()
        MyBase.New(New Unique.CAIRS.Common.ActionSetBase(), Nothing, False)
        'this is added to the form
        Me.InitializeComponent()
        Me.New_Initialize()

    End Sub

    Public Sub New(ByVal p_basicActions As Unique.CAIRS.Common.ActionSetBase, ByVal schDocument As IClsHTMLNoteSchema, ByVal docFields As Document.UniqueDocumentBase)
        MyBase.New(p_basicActions, Nothing, False)
        'this is added to the form
        Me.InitializeComponent()
        Me.m_schDocument = schDocument
        Me.m_docFields = docFields
        Me.New_Initialize()
    End Sub


    ''' <summary>
    ''' Unlike the other overloads, this one also assigns FormLayoutUltraDockManager, and does so
    ''' after New_Initialize has run.
    ''' </summary>
    Public Sub New(ByVal p_basicActions As Unique.CoreBase.ActionBase.IActionBasic, ByVal schDocument As IClsHTMLNoteSchema, ByVal docFields As Document.UniqueDocumentBase)
        MyBase.New(p_basicActions, Nothing, False)
        'this is added to the form
        Me.InitializeComponent()
        Me.m_schDocument = schDocument
        Me.m_docFields = docFields
        Me.New_Initialize()
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

    End Sub

    ''' <summary>
    ''' Shared by every constructor so each one assigns amcDetails the same way.
    ''' </summary>
    Private Sub New_Initialize()
        Me.amcDetails = amcSubFormDerived
    End Sub

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(txtEditor.Value.ToString, String.Empty, True))
    End Sub

    ''' <summary>
    ''' Friend pass-through that lets other code drive editor actions, with the shift and control
    ''' flags forwarded as modifier states.
    ''' </summary>
    Friend Function PerformAction(ByVal whichAction As FormattedLinkEditorAction, Optional ByVal shift As Boolean = False, Optional ByVal control As Boolean = False) As Boolean
        Return txtEditor.PerformAction(whichAction, shift, control)
    End Function


    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Dim dsData As DataSet = DataSetInModel

            Dim dtDocument As DataTable
            dtDocument = dsData.Tables(Me.m_schDocument.TableName)
            Dim drDocument As DataRow


            ' Row 0 is assumed to exist; LoadDetails_AfterLoad adds a row when the table is empty.
            drDocument = dtDocument.Rows(0)

            ' A DBNull body converts to an empty string, so a body saved as DBNull from an empty
            ' editor compares equal to an empty editor again.
            Dim strDocBody As String = drDocument(Me.m_schDocument.FnNoteDocumentBodyHTML).ToString



            ' Reading this property rewrites the editor text, turning every "&edsp;" into "&nbsp;"
            ' before the comparison below, so a check for changes can alter the editor value.
            txtEditor.Value = Replace(txtEditor.Value.ToString, "&edsp;", "&nbsp;")

            'test to see that the value stored in the database is the same as
            'the document text in the editor.
            If txtEditor.Value.ToString <> strDocBody Then
                Return True
            End If

            ' The base check is reached only when the body text matches.
            If MyBase.HasChanges() Then
                Return True
            End If
            Return False
        End Get
    End Property


    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then
            Return False
        End If

        Dim dsData As DataSet = DataSetInModel
        ' Without the document table the form shows an error and reports the load as failed
        ' instead of continuing with no body.
        If Not dsData.Tables.Contains(m_schDocument.TableName) Then
            DisplayMessage.ShowMessage(Me, "The document body was not loaded.  Error loading data.", "Error Loading Data", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return False
        End If

        Dim dtDocument As DataTable
        dtDocument = dsData.Tables(Me.m_schDocument.TableName)
        Dim drDocument As DataRow

        ' An empty table gets a new row with a fresh record guid and the new-record defaults; an
        ' existing row gets those defaults only when IsNewRecord is set.
        If dtDocument.Rows.Count = 0 Then
            drDocument = dtDocument.NewRow
            drDocument(Me.m_schDocument.FnNoteRecordGuid) = Guid.NewGuid
            LoadDetails_AfterLoad_SetNewRecordDefaults(drDocument, detailRecordGuid)
            dtDocument.Rows.Add(drDocument)
        Else
            drDocument = dtDocument.Rows(0)
            If Me.IsNewRecord Then
                LoadDetails_AfterLoad_SetNewRecordDefaults(drDocument, detailRecordGuid)
            End If
        End If

        txtEditor.Value = drDocument(m_schDocument.FnNoteDocumentBodyHTML)

        ' With no document fields the link field panel is hidden and the group combo stays empty.
        If m_docFields Is Nothing Then
            Me.LinkFieldsVisible = False
        Else
            For Each fgField As UniqueFieldGroupBase In m_docFields.ReturnAllFieldGroups(True)
                cboFieldGroups.Items.Add(fgField, fgField.DisplayName)
            Next
        End If
        Return True


    End Function

    Private Sub LoadDetails_AfterLoad_SetNewRecordDefaults(ByVal drNew As DataRow, ByVal detailRecordGuid As Guid)
        ' An empty m_parentSearchGuid means the row is parented to the loaded detail record;
        ' otherwise the quick-view parent wins.
        If m_parentSearchGuid = Guid.Empty Then
            drNew(m_schDocument.FnNoteParentGUID) = detailRecordGuid
        Else
            ' if the m_parentSearchGuid is not empty, then we are in a "quick view", so save it
            ' to it's original parent record guid
            drNew(m_schDocument.FnNoteParentGUID) = m_parentSearchGuid
        End If
        ' An empty column name in the schema skips that default, so schemas without a date or
        ' creator column still load.
        If m_schDocument.FnNoteDateOfNote <> String.Empty Then
            drNew(m_schDocument.FnNoteDateOfNote) = Now
        End If
        If m_schDocument.FnNoteCreatedByUserGUID <> String.Empty Then
            drNew(m_schDocument.FnNoteCreatedByUserGUID) = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserGUID
        End If
    End Sub

    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean

        Dim dsData As DataSet = DataSetInModel

        Dim dtDocument As DataTable
        dtDocument = dsData.Tables(Me.m_schDocument.TableName)
        Dim drDocument As DataRow


        drDocument = dtDocument.Rows(0)

        Dim strDocBody As String
        strDocBody = txtEditor.Value.ToString


        ' An empty editor is stored as DBNull rather than an empty string, which the ToString
        ' comparison in HasChanges treats as equal.
        If strDocBody = String.Empty Then
            drDocument(Me.m_schDocument.FnNoteDocumentBodyHTML) = DBNull.Value
        Else
            drDocument(Me.m_schDocument.FnNoteDocumentBodyHTML) = txtEditor.Value.ToString
        End If
        Return True
    End Function

    Protected Overrides Function SaveDetails_AfterSave() As Boolean

        Return MyBase.SaveDetails_AfterSave

    End Function

    Private Sub cboFieldGroups_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFieldGroups.SelectionChanged
        ' SelectedItem is Nothing when the selection is cleared; the list is then just emptied.
        Dim vliItem As ValueListItem = cboFieldGroups.SelectedItem
        'The image to show next to fields are not appropriate field types.

        lstFields.ItemSettings.DefaultImage = My.Resources.Images.Select16

        ' Layout is suspended while the list is cleared and refilled, then resumed with a layout
        ' pass.
        lstFields.SuspendLayout()
        lstFields.Items.Clear()

        If Not vliItem Is Nothing Then
            Dim fieldGroup As UniqueFieldGroupBase = vliItem.DataValue

            Dim fields As DBFieldCollection = fieldGroup.SchemaDefinition.DataFields

            ' Guid fields and fields with a DropdownManager are left out; each remaining field
            ' uses NameInView as both item key and text.
            For Each dbfi As DBField In fields
                If dbfi.DataType Is GetType(Guid) Then
                    Continue For
                ElseIf Not dbfi.DropdownManager Is Nothing Then
                    Continue For
                End If
                lstFields.Items.Add(dbfi.NameInView, dbfi.NameInView)
            Next
        End If

        lstFields.ResumeLayout(True)
    End Sub

    Private Sub lstFields_ItemDoubleClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinListView.ItemDoubleClickEventArgs) Handles lstFields.ItemDoubleClick
        Try
            ' The item key, which is the field's NameInView, is formatted by
            ' FormatFieldNameForDocument and inserted through the editor's EditInfo; any exception
            ' is shown as a warning instead of propagating.
            txtEditor.EditInfo.InsertValue(UniqueFieldGroupBase.FormatFieldNameForDocument(e.Item.Key))

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the whole grpLinkFields group that holds the field picker.
    ''' </summary>
    Public Property LinkFieldsVisible() As Boolean
        Get
            Return grpLinkFields.Visible
        End Get
        Set(ByVal value As Boolean)
            grpLinkFields.Visible = value
        End Set
    End Property

End Class
