' Shows the notes attached to one parent record in a NoteManagerControl and carries out the
' control's add, edit, delete, attachment and export actions through model requests.
' LoadNotesAsync requests "Note.LIST"; its callback keeps the returned ModelState as
' ModelLoadedNotes, and that ModelState's "DTOList" is the shared row list that
' FindNoteRowInDataset, SaveNote and DeleteNote search and change. Any command that looks up rows
' therefore needs that callback to have run first. EditNoteManager shows the editor and calls back
' into OnNeedToSaveNoteEvent to persist a note. Its CategoryListLoaded event swaps placeholder
' categories for the loaded ones.
Imports System.Collections.ObjectModel
Imports System.Text
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports CAIRS.UI
Imports Unique.Base.Forms
Imports Unique.Cairs
Imports Unique.CAIRS.Common.CommonBase
Imports Unique.CAIRS.Common.CommonBase.Interfaces
Imports Unique.CAIRS.Common.ExportBase
Imports CAIRS.ControlUtilities.Export
Imports Unique.CAIRS.UI
Imports WelbeNex.Business
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.DTO.Model
Imports Unique.DTO.Table.FileAttachments
Imports Unique.DTO.Table.Note
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Meta.Custom
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.WPFToolKit.Note
Imports System.IO
Imports Unique.WPFToolKit.WPFForm
Imports System.Windows.Threading
Imports Microsoft.SqlServer.MessageBox


Namespace UIHelper.Note

	''' <summary>
	''' Serves as the control's presenter: the constructor assigns itself to the control's Presenter
	''' property, and the control calls back into the Implements members.
	''' </summary>
	Public Class NoteManager
		Inherits DisposableBase

		Implements INoteManagerPresenter

#Region " Construction "

		''' <summary>
		''' The edit manager receives OnNeedToSaveNoteEvent as its save callback, so every save from
		''' the editor goes through SaveNote. All three category flags come from the single
		''' AllowManageCategories privilege.
		''' </summary>
		Public Sub New(ByVal p_NoteManagerControl As NoteManagerControl, ByVal p_primaryTableName As String)
			Me.PrimaryTableName = p_primaryTableName
			Me.EditManager = EditNoteManager.NewNoteEditManager(AddressOf OnNeedToSaveNoteEvent, p_primaryTableName, p_NoteManagerControl)
			Me.NoteManagerControl = p_NoteManagerControl
			Dim privs As IPrivileges = ApplicationData.Privileges
			Me.NoteManagerControl.AllowCreateCategories = privs.CoreUser.AllowManageCategories
			Me.NoteManagerControl.AllowUpdateCategories = privs.CoreUser.AllowManageCategories
			Me.NoteManagerControl.AllowManageCategories = privs.CoreUser.AllowManageCategories
			Me.NoteManagerControl.Presenter = Me
		End Sub

#End Region

#Region " File Commands "

		Public Sub AddFile(ByVal note As NoteViewModel) Implements INoteManagerPresenter.AddFile
			DoAddFile(False, note)
		End Sub

		Public Sub AddLinkToFile(ByVal note As NoteViewModel) Implements INoteManagerPresenter.AddLinkToFile
			DoAddFile(True, note)
		End Sub

#Region " Add File "
		''' <summary>
		''' BrowseFileAttachment returning Nothing is treated as nothing chosen. For an existing
		''' note the attachment is saved at once. For a new note it is only recorded in the note's
		''' list, flagged as not saved. SaveNote's final loop inserts attachments whose NewDTO is
		''' still new once the note itself has been written.
		''' </summary>
		Private Sub DoAddFile(ByVal isExternalLink As Boolean, ByVal note As NoteViewModel)

			Dim privs As IPrivileges = ApplicationData.Privileges

			Try
				privs.CoreUser.VerifyAllowAddFileAttachments()

				Dim fileAttachmentDetail As Unique.DTO.Table.FileAttachments.DTOBasic = FileAttachmentControl.BrowseFileAttachment(isExternalLink, note.Guid, NoteManagerControl.FindForm)
				If fileAttachmentDetail Is Nothing Then Exit Sub

				Dim fileWasSaved As Boolean = False
				If note.IsNew = False Then
					FileAttachmentControl.SaveFileAttachment(fileAttachmentDetail)
					fileWasSaved = True
				End If

				note.FileAttachmentList.Add(New FileAttachmentModel(note, fileAttachmentDetail, fileWasSaved))

			Catch ex As Exception
				Call DisplayMessage.ShowErrorForm(NoteManagerControl.FindForm, ex, ExceptionMessageBoxSymbol.Error, "")
			End Try


		End Sub

#End Region

#Region " Open File "
		Public Sub OpenFile(ByVal file As FileAttachmentModel, ByVal openAsCopy As Boolean) Implements INoteManagerPresenter.OpenFile
			FileAttachmentControl.OpenFileAttachment(file, openAsCopy, NoteManagerControl.FindForm)
		End Sub

#End Region

#Region " Delete File "
		Public Sub DeleteFile(ByVal file As FileAttachmentModel) Implements INoteManagerPresenter.DeleteFile
			FileAttachmentControl.DeleteFileAttachment(file, NoteManagerControl.FindForm)
		End Sub

#End Region


#End Region

#Region " Note Commands "

#Region " Add Note "
		''' <summary>
		''' The new view model gets a fresh Guid, the current time and the current user. The author
		''' name falls back to UserName when FullName is empty. Its wrapper is never added to
		''' DTOList, so on save FindNoteRowInDataset returns Nothing and SaveNote takes the insert
		''' path.
		''' </summary>
		Public Sub BeginAddNote() Implements INoteManagerPresenter.BeginAddNote
			Dim privs As IPrivileges = ApplicationData.Privileges
			Try
				privs.CoreUser.VerifyAllowNoteAdd()
				Dim wpfNote As New NoteViewModel(Me)
				wpfNote.FileAttachmentList = New ObservableCollection(Of FileAttachmentModel)
				wpfNote.IsNew = True
				wpfNote.CreationDate = Now
				wpfNote.Guid = Guid.NewGuid
				wpfNote.CreatedByGuid = privs.UserGUID
				wpfNote.CreatedByName = privs.FullName
				If String.IsNullOrEmpty(wpfNote.CreatedByName) Then wpfNote.CreatedByName = privs.UserName

				Dim wrapper As New DTOStateWrapper(Of NoteFields)
				wrapper.StartNew(True)

				Me.EditManager.ShowEditNote(New EditNoteInfo(wrapper, wpfNote))

			Catch ex As Exception
				DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
			End Try
		End Sub
#End Region

#Region " Begin Edit "
		Public Sub BeginEditNote(ByVal note As NoteViewModel) Implements INoteManagerPresenter.BeginEditNote

			Dim privs As IPrivileges = ApplicationData.Privileges
			Try
				privs.CoreUser.VerifyAllowNoteUpdate()

				' The wrapper is Nothing when the note is not in the loaded list; it is handed to
				' the editor as it is.
				Dim wrapper As DTOStateWrapper(Of NoteFields) = FindNoteRowInDataset(note)
				' A False return from ShowEditNote is treated as the note already being open in an
				' editor.
				If EditManager.ShowEditNote(New EditNoteInfo(wrapper, note)) = False Then
					DisplayMessage.Show("This note is already being edited.", "Note already open", _
							System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
				End If
			Catch ex As Exception
				DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
			End Try


		End Sub
#End Region

#Region " Delete "
		''' <summary>
		''' The wrapper is marked deleted and sent as "Note.DELETE". Only after that request
		''' succeeds is it removed from DTOList and the view model removed from the control. If the
		''' request fails, both stay in place.
		''' </summary>
		Public Sub DeleteNote(ByVal note As NoteViewModel) Implements INoteManagerPresenter.DeleteNote

			Dim privs As IPrivileges = ApplicationData.Privileges
			Try
				privs.CoreUser.VerifyAllowNoteDelete()

				Dim wrapper As DTOStateWrapper(Of NoteFields) = FindNoteRowInDataset(note)
				If Not wrapper Is Nothing Then
					wrapper.IsDeleted = True
					Dim model As New ModelState("Note.DELETE")
					' The search key passed here is the parent GUID stored in the list model, not
					' the note's own GUID; SaveNote passes the same value.
					GlobalSearch.SearchUtility.SetSolrDeltaImportRecordGuid(model, ModelLoadedNotes.HashTable("GUID"))
					model.HashTable("DTOSingle") = wrapper
					If WinController.TransferControl(model, NoteManagerControl.FindForm, True) = False Then Exit Sub
					Dim items As List(Of DTOStateWrapper(Of NoteFields)) = GetNotesFromModel()
					items.Remove(wrapper)

					' DoDispose sets this field to Nothing, so the visible list is updated only
					' while the control is still present and not disposed.
					If Not NoteManagerControl Is Nothing AndAlso NoteManagerControl.IsDisposed = False Then
						NoteManagerControl.ItemsSource.Remove(note)
					End If
				Else
					DisplayMessage.ShowMessage("Note to delete not found.  Unable to delete note.", MsgBoxStyle.Exclamation, Nothing)
				End If
			Catch ex As Exception
				DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
			End Try
		End Sub
#End Region


#End Region

#Region " ToggleExpand "

		''' <summary>
		''' Re-entry guard: if setting NoteExpanded leads back into ToggleAllCollapseExpand, the
		''' nested call returns at once instead of recursing.
		''' </summary>
		Private m_inMultiExpand As Boolean

		Public Sub ToggleAllCollapseExpand(ByVal doExpand As Boolean) Implements INoteManagerPresenter.ToggleAllCollapseExpand

			' Applies only while a Ctrl key is held; without it, expanding or collapsing one note
			' does not spread to the others.
			If Me.IsCtrlPressed = False Then Exit Sub

			If Me.NoteManagerControl.ItemsSource Is Nothing Then Exit Sub
			If m_inMultiExpand = True Then Exit Sub

			m_inMultiExpand = True
			Try
				For Each note As NoteViewModel In Me.NoteManagerControl.ItemsSource
					note.NoteExpanded = doExpand
				Next
			Finally
				' Reset in Finally so an exception from a setter cannot leave every later toggle
				' blocked.
				m_inMultiExpand = False
			End Try
		End Sub

		Private Function IsCtrlPressed() As Boolean
			Return (Keyboard.IsKeyDown(Key.LeftCtrl) OrElse _
							Keyboard.IsKeyDown(Key.RightCtrl))
		End Function
#End Region

#Region " Properties "

		''' <summary>
		''' Declared WithEvents so EditManager_CategoryListLoaded can handle CategoryListLoaded.
		''' </summary>
		Dim WithEvents EditManager As EditNoteManager

		Private Property PrimaryTableName As String
		Private Property ModelLoadedNotes As ModelState
		Private Property ParentGuid As Guid
		Private WithEvents NoteManagerControl As NoteManagerControl
		''' <summary>
		''' Linear search of DTOList by GUID. A note that was never inserted yields Nothing, which
		''' SaveNote uses to choose insert over update. Needs ModelLoadedNotes to be set.
		''' </summary>
		Private Function FindNoteRowInDataset(ByVal note As NoteViewModel) As DTOStateWrapper(Of NoteFields)

			Dim notes As List(Of DTOStateWrapper(Of NoteFields)) = GetNotesFromModel()
			For Each row As DTOStateWrapper(Of NoteFields) In notes
				If row.DTO.GUID = note.Guid Then Return row
			Next

			Return Nothing
		End Function

		''' <summary>
		''' When SaveNote reports failure, Cancel is set on the args, passing that failure back to
		''' the edit manager that raised the request.
		''' </summary>
		Private Sub OnNeedToSaveNoteEvent(ByVal sender As Object, ByVal e As NoteActionEventArgs)
			If Not SaveNote(e.Note) Then
				e.Cancel = True
			End If
		End Sub

#End Region

#Region " Load "

		''' <summary>
		''' Notes and categories load at the same time, and either callback may arrive first. That
		''' is why CreateNoteModelFromDataRow uses placeholders and EditManager_CategoryListLoaded
		''' replaces them.
		''' </summary>
		Public Sub LoadNotesAsync(ByVal p_parentGuid As Guid, ByVal isNewRecord As Boolean) Implements INoteManagerPresenter.LoadNotesAsync
			Me.IsNewRecord = isNewRecord
			Me.ParentGuid = p_parentGuid
			Dim model As New ModelState("Note.LIST")
			model.HashTable("GUID") = p_parentGuid
			WinController.TransferControlAsync(model, AddressOf LoadNotes_DataLoaded)
			Me.EditManager.LoadCategoriesAsync()
		End Sub

		''' <summary>
		''' Has no backing field: the value is the inverse of the control's IsEnabled, so a new
		''' parent record disables the control.
		''' </summary>
		Public Property IsNewRecord As Boolean Implements INoteManagerPresenter.IsNewRecord
			Get
				Return Not Me.NoteManagerControl.IsEnabled
			End Get
			Set(ByVal value As Boolean)
				Me.NoteManagerControl.IsEnabled = Not value
			End Set
		End Property

		''' <summary>
		''' The model is stored before the control check so GetNotesFromModel has data in any case.
		''' On a load exception the control shows LoadException and ItemsSource is left unchanged.
		''' </summary>
		Private Sub LoadNotes_DataLoaded(ByVal sender As Object, ByVal loadModel As ModelState)
			Me.ModelLoadedNotes = loadModel

			If Me.NoteManagerControl Is Nothing Then Exit Sub

			Me.NoteManagerControl.LoadException = loadModel.Exception
			If Not loadModel.Exception Is Nothing Then Exit Sub

			Dim itemList As List(Of DTOStateWrapper(Of NoteFields)) = GetNotesFromModel()

			'Convert the data rows into note view models.
			Dim viewModels As New Collections.ObjectModel.ObservableCollection(Of NoteViewModel)
			For Each itm In itemList
				Dim wpfNote As NoteViewModel = CreateNoteModelFromDataRow(itm)
				viewModels.Add(wpfNote)
			Next

			Me.NoteManagerControl.SubjectVisibility = Visibility.Visible
			Me.NoteManagerControl.ItemsSource = viewModels
		End Sub

		Private Function GetNotesFromModel() As List(Of DTOStateWrapper(Of NoteFields))
			Return CType(Me.ModelLoadedNotes.HashTable("DTOList"), List(Of DTOStateWrapper(Of NoteFields)))
		End Function

		Private Function GetSingleNoteFromModel(ByVal modelData As ModelState) As DTOStateWrapper(Of NoteFields)
			Return CType(modelData.HashTable("DTOSingle"), DTOStateWrapper(Of NoteFields))
		End Function

		''' <summary>
		''' Category resolution works as follows. A missing or empty GUID gives "(none)". If
		''' categories have not loaded yet, the note gets a "(Loading)" placeholder that carries the
		''' real GUID. If the GUID is not among the loaded categories, it gets "(Undefined)". For
		''' example, GUID g with DictCategoryList Nothing gives "(Loading)"; when categories arrive,
		''' the handler finds g and swaps in the real category.
		''' </summary>
		Private Function CreateNoteModelFromDataRow(ByVal itemWrapper As DTOStateWrapper(Of NoteFields)) As NoteViewModel
			Dim itemDTO As NoteFields = itemWrapper.DTO

			Dim wpfNote As New NoteViewModel(Me)
			wpfNote.Guid = itemDTO.GUID
			' SetWPFNoteOwnerName overwrites this right away.
			wpfNote.CreatedByName = itemDTO.AuthorName
			SetWPFNoteOwnerName(itemDTO, wpfNote)
			wpfNote.CreationDate = itemDTO.NoteDate
			wpfNote.NoteSubject = itemDTO.Subject
			wpfNote.NoteText = itemDTO.NoteText
			wpfNote.RichNoteTextXML = itemDTO.NoteHTML

			Dim categoryGuid As Guid? = itemDTO.CategoryGUID
			If categoryGuid Is Nothing OrElse categoryGuid = Guid.Empty Then
				wpfNote.NoteCategory = New Unique.WPFToolKit.Note.CategoryViewModel(Guid.Empty, "(none)")
			ElseIf Me.DictCategoryList Is Nothing Then
				wpfNote.NoteCategory = New Unique.WPFToolKit.Note.CategoryViewModel(categoryGuid.Value, "(Loading)")
			Else
				Dim cat As CategoryViewModel = Nothing
				If Me.DictCategoryList.TryGetValue(categoryGuid.Value, cat) = True Then
					wpfNote.NoteCategory = cat
				Else
					wpfNote.NoteCategory = New Unique.WPFToolKit.Note.CategoryViewModel(categoryGuid.Value, "(Undefined)")
				End If
			End If

			wpfNote.InitFileAttachmentList(itemDTO.Files)

			wpfNote.RefreshDocument()

			Return wpfNote
		End Function

		Private Sub SetWPFNoteOwnerName(ByVal itemDTO As NoteFields, ByVal wpfNote As NoteViewModel)
			'' Start by attempting to set the note's CreatedByName to match that belonging to the note owner.

			Dim ownerName As String = itemDTO.AuthorName
			' VB's = treats Nothing as equal to String.Empty, so a missing author also gets the
			' placeholder.
			If ownerName = String.Empty Then
				' No owner matches the created by user; just set the name to the best that we can produce.
				wpfNote.CreatedByName = "(unknown user)"
			Else
				wpfNote.CreatedByName = ownerName
			End If



		End Sub

#End Region

#Region " Save "
		''' <summary>
		''' Saving happens note by note through SaveNote; this returns True and does no work.
		''' </summary>
		Public Function SaveNotes() As Boolean

			Return True
		End Function

		''' <summary>
		''' An existing row is updated by copying the editable fields and sending "Note.UPDATE",
		''' with AcceptChanges only after success. A note with no row is inserted, unless its text
		''' and subject are both blank after trimming. A False return cancels the save in the
		''' editor.
		''' </summary>
		Private Function SaveNote(ByVal viewModel As NoteViewModel) As Boolean

			' Find the note to be updated.
			Dim wrapper As DTOStateWrapper(Of NoteFields) = FindNoteRowInDataset(viewModel)

			If Not wrapper Is Nothing Then
				SaveNote_SetCommonValues(viewModel, wrapper)

				Dim model As New ModelState("Note.UPDATE")
				model.HashTable("DTOSingle") = wrapper
				GlobalSearch.SearchUtility.SetSolrDeltaImportRecordGuid(model, ModelLoadedNotes.HashTable("GUID"))
				If WinController.TransferControl(model, NoteManagerControl.FindForm, True) = False Then Return False

				wrapper.AcceptChanges()

			Else

				' Don't create a blank note.  Check for empty note.
				If StringManip.ObjectToString(viewModel.NoteText).Trim = String.Empty AndAlso _
						StringManip.ObjectToString(viewModel.NoteSubject).Trim = String.Empty Then
					System.Windows.MessageBox.Show("Notes cannot be empty.  Click cancel to abandon this note without saving.")
					Return False
				End If

				' ADD
				Dim newWrapper As New DTOStateWrapper(Of NoteFields)
				' The new row takes its author, date and GUID from the view model and its
				' RelatedRecordGUID from the parent loaded in LoadNotesAsync.
				newWrapper.StartNew(True)

				SaveNote_SetCommonValues(viewModel, newWrapper)

				newWrapper.DTO.AuthorName = viewModel.CreatedByName
				newWrapper.DTO.NoteDate = viewModel.CreationDate
				newWrapper.DTO.GUID = viewModel.Guid
				newWrapper.DTO.RelatedRecordGUID = Me.ParentGuid

				Dim model As New ModelState("Note.INSERT")
				model.HashTable("DTOSingle") = newWrapper
				GlobalSearch.SearchUtility.SetSolrDeltaImportRecordGuid(model, ModelLoadedNotes.HashTable("GUID"))
				If WinController.TransferControl(model, NoteManagerControl.FindForm, True) = False Then Return False

				GetNotesFromModel()
				' The row kept in DTOList is whatever the insert request left in DTOSingle, not
				' the local wrapper.
				newWrapper = GetSingleNoteFromModel(model)

				newWrapper.AcceptChanges()

				Dim itemList As List(Of DTOStateWrapper(Of NoteFields)) = GetNotesFromModel()
				itemList.Add(newWrapper)

				' Inserted at index 0, so a newly added note appears at the top of the list.
				Me.NoteManagerControl.ItemsSource.Insert(0, viewModel)

			End If


			' Pending attachments are inserted one by one. If one insert fails, False is returned;
			' the note and any attachments already inserted keep their saved state.
			For Each file As FileAttachmentModel In viewModel.FileAttachmentList

				If file.NewDTO Is Nothing Then Continue For
				If file.NewDTO.IsNew = False Then Continue For

				Dim model As New ModelState("FileAttachments.INSERT")
				model.HashTable("DTOSingle") = file.NewDTO.DTO
				If WinController.TransferControl(model, NoteManagerControl.FindForm, True) = False Then Return False

				file.NewDTO.AcceptChanges()
			Next

			Return True

		End Function

		''' <summary>
		''' A missing category or one with an empty GUID is stored as a Nothing GUID and an empty
		''' name, the same case that loads back as "(none)".
		''' </summary>
		Private Sub SaveNote_SetCommonValues(ByVal viewModel As NoteViewModel, ByVal noteWrapper As DTOStateWrapper(Of NoteFields))
			noteWrapper.DTO.NoteText = viewModel.NoteText
			noteWrapper.DTO.NoteHTML = viewModel.RichNoteTextXML
			noteWrapper.DTO.Subject = viewModel.NoteSubject
			If viewModel.NoteCategory Is Nothing OrElse viewModel.NoteCategory.Guid = Guid.Empty Then
				noteWrapper.DTO.CategoryGUID = Nothing
				noteWrapper.DTO.CategoryName = String.Empty
			Else
				noteWrapper.DTO.CategoryGUID = viewModel.NoteCategory.Guid
				noteWrapper.DTO.CategoryName = viewModel.NoteCategory.CategoryName
			End If

		End Sub

#End Region

#Region " Dispose "

		''' <summary>
		''' Clearing the control reference makes the load and category callbacks return early if
		''' they arrive after disposal.
		''' </summary>
		Protected Overrides Sub DoDispose()
			Me.NoteManagerControl = Nothing
		End Sub

#End Region

		''' <summary>
		''' Each note adds its author, a space, the creation date, a break, its plain text and two
		''' breaks. For one note by A, this gives "A date&lt;br/&gt;text&lt;br/&gt;&lt;br/&gt;".
		''' Subject and rich text are not exported.
		''' </summary>
		Public Function CreateNoteExportObject() As ExportableBaseObject

			Dim sb As New StringBuilder

			If Me.NoteManagerControl.ItemsSource IsNot Nothing Then
				For Each note As NoteViewModel In Me.NoteManagerControl.ItemsSource
					sb.Append(ExportableObject.FormatToRichReportText(note.CreatedByName))
					sb.Append(Space(1))
					sb.Append(note.CreationDate)
					sb.Append("<br/>")
					sb.Append(ExportableObject.FormatToRichReportText(note.NoteText))
					sb.Append("<br/>")
					sb.Append("<br/>")
				Next
			End If

			Return New ExportableObject(sb.ToString, "Notes", True)
		End Function

#Region " Categories "

		''' <summary>
		''' Stays Nothing until categories load; CreateNoteModelFromDataRow uses that to choose the
		''' "(Loading)" placeholder.
		''' </summary>
		Private Property DictCategoryList As Dictionary(Of Guid, CategoryViewModel)

		''' <summary>
		''' Builds a GUID lookup, where Dictionary.Add throws on a duplicate GUID, then gives each
		''' displayed note the loaded category instance with the same GUID. A note whose GUID is not
		''' found keeps its current category, placeholder included.
		''' </summary>
		Private Sub EditManager_CategoryListLoaded(ByVal sender As Object, ByVal e As EventArgs) Handles EditManager.CategoryListLoaded

			If Me.NoteManagerControl Is Nothing Then Exit Sub

			Dim modelList As ObservableCollection(Of CategoryViewModel) = Me.EditManager.CategoryList

			Dim dict As New Dictionary(Of Guid, CategoryViewModel)
			For Each cat As CategoryViewModel In modelList
				dict.Add(cat.Guid, cat)
			Next
			Me.DictCategoryList = dict

			If Me.NoteManagerControl.ItemsSource Is Nothing Then
				Exit Sub
			End If
			For Each note As NoteViewModel In Me.NoteManagerControl.ItemsSource
				If note.NoteCategory Is Nothing Then Continue For
				Dim theReplacementCategory As CategoryViewModel = Nothing
				If dict.TryGetValue(note.NoteCategory.Guid, theReplacementCategory) = True Then
					note.NoteCategory = theReplacementCategory
				End If
			Next

		End Sub

#End Region

	End Class

End Namespace
