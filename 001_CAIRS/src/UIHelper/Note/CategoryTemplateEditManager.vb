Imports System.Data.SqlTypes
Imports Unique.Cairs
Imports Unique.Utilities.Utility
Imports Unique.WPFToolKit.WPFForm
Imports Unique.Utilities
Imports CAIRS.UICore


Namespace UIHelper.Note
	''' <summary>
	''' Editing a category/template on the edit category tree a handles its own saving of the Category Table vs
	''' editing a category/template while entering a note or editing a current note has special save requirements
	''' The ViewModel also holds specific information to track what information has changed for url insertion
	''' </summary>
	''' <remarks></remarks>
	Public Class CategoryTemplateEditManager
		''' <summary>
		''' Editors opened here save through OnNeedToSaveNoteEvent, because the manager below is
		''' built with that handler and in template mode.
		''' </summary>
		Private NoteManagerControl As Unique.CAIRS.UI.NoteManagerControl
		Private ReadOnly EditManager As EditNoteManager
		Private Property PrimaryTableName As String
		Public Sub New(p_primaryTableName As String, p_NoteManagerControl As Unique.CAIRS.UI.NoteManagerControl)
			Me.NoteManagerControl = p_NoteManagerControl
			Me.PrimaryTableName = p_primaryTableName
			Me.EditManager = EditNoteManager.NewCategoryEditManager(AddressOf OnNeedToSaveNoteEvent, p_primaryTableName, p_NoteManagerControl)
		End Sub
		''' <summary>
		''' Show a viewModel for editing a template
		''' </summary>
		''' <param name="p_category"></param>
		''' <remarks></remarks>
		Public Sub EditCategory(p_category As Unique.WPFToolKit.Note.CategoryViewModel)
			' With no DTOWrapper, only a category with an empty Guid counts as new; StartNew
			' prepares it. One with a Guid but no wrapper is not loaded, so editing stops here.
			If p_category.DTOWrapper Is Nothing Then
				If p_category.Guid = Guid.Empty Then
					p_category.StartNew()
				Else
					DisplayMessage.Show("This category is not yet loaded.  Unable to edit.")
					Return
				End If
			End If

			Dim viewModel As New Unique.WPFToolKit.Note.NoteViewModel(Nothing)
			viewModel.NoteSubject = p_category.CategoryName
			viewModel.RichNoteTextXML = p_category.TemplateXML
			' A new category gets a fresh Guid because editors are keyed by Guid in DictEditNote.
			' If every new category kept Guid.Empty, only one new category could be open at a
			' time.
			If Guid.Empty.Equals(p_category.Guid) Then
				viewModel.Guid = Guid.NewGuid
			Else
				viewModel.Guid = p_category.Guid
			End If

			viewModel.NoteCategory = p_category
			Dim eInfo As New EditNoteInfo(p_category, viewModel)
			' ShowEditNote returns False when an editor with this Guid is already open, so a
			' second window is never opened.
			If EditManager.ShowEditNote(eInfo) = False Then
				DisplayMessage.Show("This note template is already being edited.", "Template already open", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End If
		End Sub
		''' <summary>
		''' An editor fired a need to save event, the note is being closed or saved
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub OnNeedToSaveNoteEvent(sender As Object, e As NoteActionEventArgs)
			' Setting Cancel tells the editor that the save did not happen.
			If Not SaveNoteTemplate(e.Note) Then
				e.Cancel = True
			End If
		End Sub
		''' <summary>
		''' A template has been created, updated or deleted...update the list and the NoteManagerControl
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Public Event NoteCategorySaved(sender As Object, e As CategoryActionEventArgs)
		''' <summary>
		''' A category/template has been created, updated or deleted...update the list and the NoteManagerControl
		''' </summary>
		''' <param name="note"></param>
		''' <remarks></remarks>
		Private Sub OnNoteCategorySaved(note As Unique.WPFToolKit.Note.NoteViewModel)
			RaiseEvent NoteCategorySaved(Me, New CategoryActionEventArgs(note.NoteCategory))
		End Sub
		''' <summary>
		''' Save the Note Template from the Edit Template Manager
		''' </summary>
		''' <param name="viewModel"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function SaveNoteTemplate(viewModel As Unique.WPFToolKit.Note.NoteViewModel) As Boolean
			' There is an entry only while the editor is open. It is added in ShowEditNote and
			' removed in OnNoteClosed, and the indexer throws if the Guid is missing.
			Dim eInfo As EditNoteInfo = EditManager.DictEditNote(viewModel.Guid)
			Return SaveNoteTemplate(viewModel, eInfo)
		End Function
		''' <summary>
		''' Save or create the DTO from the DTOWrapper.
		''' This allows the category to manage itself.
		''' </summary>
		''' <param name="viewModel"></param>
		''' <param name="editInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function SaveNoteTemplate(viewModel As Unique.WPFToolKit.Note.NoteViewModel, editInfo As EditNoteInfo) As Boolean
			' The edited subject and text are copied into the wrapped DTO before it is sent for
			' saving.
			Dim wrapperTemplate As Unique.DTO.Model.DTOStateWrapper(Of Unique.DTO.Table.NoteCategory.DTOBasic) = editInfo.CategoryModel.DTOWrapper
			Dim dtoTemplate As Unique.DTO.Table.NoteCategory.DTOBasic = wrapperTemplate.DTO
			dtoTemplate.CategoryName = viewModel.NoteSubject
			dtoTemplate.NoteTemplateHTML = viewModel.RichNoteTextXML
			Dim state As ModelState
			' SchemaKey is set only on insert, which ties the new category to the primary table.
			' Updates keep the key the DTO already has.
			If wrapperTemplate.IsNew Then
				dtoTemplate.SchemaKey = PrimaryTableName
				state = New ModelState("NoteCategory.INSERT")
			Else
				state = New ModelState("NoteCategory.UPDATE")
			End If
			state.HashTable("DTOSingle") = wrapperTemplate
			' On failure the view model is not refreshed and NoteCategorySaved is not raised.
			If WinController.TransferControl(state, NoteManagerControl.FindForm, True) = False Then
				Return False
			End If
			' The category is refreshed from the saved DTO before listeners are told, so they read
			' the saved values.
			viewModel.NoteCategory.UpdateFromDTO()
			OnNoteCategorySaved(viewModel)
			Return True
		End Function

		Private Function SaveNoteTemplateFromNoteModel(viewModel As Unique.WPFToolKit.Note.NoteViewModel) As Boolean
		End Function

		''' <summary>
		''' Map the view model to the data table datacolumns
		''' </summary>
		''' <param name="drNew">Data edit row</param>
		''' <param name="dt">Table Info</param>
		''' <param name="viewModel">note info</param>
		''' <remarks></remarks>
		Private Sub UpdateDataRowFromViewModel(drNew As DataRow, dt As DataTable, viewModel As Unique.WPFToolKit.Note.NoteViewModel, editInfo As EditNoteInfo)
			' Each column of the table is handled by one call.
			For Each dCol As DataColumn In dt.Columns
				UpdateDataColumnFromViewModel(drNew, dCol, viewModel, editInfo)
			Next
		End Sub

		Private Sub UpdateDataColumnFromViewModel(drNew As DataRow, dCol As DataColumn, viewModel As Unique.WPFToolKit.Note.NoteViewModel, editInfo As EditNoteInfo)
			Return
		End Sub
	End Class
	''' <summary>
	''' Each note currently being edited needs information about the Table row to edit
	''' </summary>
	''' <remarks></remarks>
	Friend Class EditNoteInfo
		''' <summary>
		''' Which field is set depends on the constructor: a note editor sets NoteWrapper and a
		''' category editor sets CategoryModel, and the other stays Nothing. FrmNote is filled in
		''' later by ShowEditNote.
		''' </summary>
		Public NoteWrapper As Unique.DTO.Model.DTOStateWrapper(Of Unique.Meta.Custom.NoteFields)
		Public CategoryModel As Unique.WPFToolKit.Note.CategoryViewModel
		Public Note As Unique.WPFToolKit.Note.NoteViewModel
		Public FrmNote As Unique.WPFToolKit.WPFForm.FrmNoteEditor

		Public Sub New(p_NoteWrapper As Unique.DTO.Model.DTOStateWrapper(Of Unique.Meta.Custom.NoteFields), p_note As Unique.WPFToolKit.Note.NoteViewModel)
			Me.NoteWrapper = p_NoteWrapper
			Me.Note = p_note
		End Sub

		Public Sub New(p_CategoryModel As Unique.WPFToolKit.Note.CategoryViewModel, p_note As Unique.WPFToolKit.Note.NoteViewModel)
			Me.CategoryModel = p_CategoryModel
			Me.Note = p_note
		End Sub
	End Class
	''' <summary>
	''' Edit or create a note category
	''' </summary>
	''' <remarks></remarks>
	Friend Class EditNoteManager
		Private NoteManagerControl As Unique.CAIRS.UI.NoteManagerControl
		Private Property PrimaryTableName As String
		Private ReadOnly IsTemplate As Boolean
		Public ReadOnly DictEditNote As New Dictionary(Of Guid, EditNoteInfo)
		Private ReadOnly SaveNeededDelegate As Unique.WPFToolKit.WPFForm.FrmNoteEditor.SaveNeededEventHandler

		Public Shared Function NewNoteEditManager(p_saveNeededDelegate As Unique.WPFToolKit.WPFForm.FrmNoteEditor.SaveNeededEventHandler, ByVal p_primaryTableName As String, p_noteManagerControl As Unique.CAIRS.UI.NoteManagerControl) As EditNoteManager
			' A note manager gets its own template manager so the modify and create category
			' buttons can open template editors. A category manager gets none.
			Dim nem As New EditNoteManager(p_noteManagerControl, p_saveNeededDelegate, False, p_primaryTableName)
			nem.CategoryEditManager = New CategoryTemplateEditManager(p_primaryTableName, p_noteManagerControl)
			Return nem
		End Function
		Public Shared Function NewCategoryEditManager(p_saveNeededDelegate As Unique.WPFToolKit.WPFForm.FrmNoteEditor.SaveNeededEventHandler, ByVal p_primaryTableName As String, p_noteManagerControl As Unique.CAIRS.UI.NoteManagerControl) As EditNoteManager
			Dim nem As New EditNoteManager(p_noteManagerControl, p_saveNeededDelegate, True, p_primaryTableName)
			Return nem
		End Function
		Private Sub New(p_noteManagerControl As Unique.CAIRS.UI.NoteManagerControl, p_saveNeededDelegate As Unique.WPFToolKit.WPFForm.FrmNoteEditor.SaveNeededEventHandler, p_isTemplate As Boolean,
									 p_primaryTableName As String)
			Me.SaveNeededDelegate = p_saveNeededDelegate
			Me.IsTemplate = p_isTemplate
			Me.PrimaryTableName = p_primaryTableName
		End Sub
		''' <summary>
		''' Show a note for editing, and add the note to the EditNoteInfo Dictionary
		''' </summary>
		''' <param name="editInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function ShowEditNote(editInfo As EditNoteInfo) As Boolean
			' The Guid is the key, so a note that is already open returns False.
			If DictEditNote.ContainsKey(editInfo.Note.Guid) Then
				Return False
			End If
			DictEditNote.Add(editInfo.Note.Guid, editInfo)
			If IsTemplate = False Then
				' Only note editing needs the category list. The load runs at most once per
				' manager.
				LoadCategoriesAsync()
			End If
			Dim frmNote = New FrmNoteEditor(editInfo.Note)
			editInfo.FrmNote = frmNote
			frmNote.WindowStartupLocation = Windows.WindowStartupLocation.Manual
			frmNote.Top = Main.PositionFormGetTop(CInt(frmNote.Height))
			frmNote.Left = Main.PositionFormGetLeft(CInt(frmNote.Width))

			' Every handler added here is removed in OnNoteClosed, so keep the two lists matched.
			AddHandler frmNote.SaveNeeded, SaveNeededDelegate
			AddHandler frmNote.NoteClosed, AddressOf OnNoteClosed
			AddHandler frmNote.ModifyCategoryClicked, AddressOf OnModifyCategoryClicked
			AddHandler frmNote.CreateCategoryClicked, AddressOf OnCreateCategoryClicked
			If IsTemplate Then
				frmNote.SetFormForTemplateEditing()
			Else
				With Unique.Framework.SystemSetting.Data.ApplicationData.Privileges
					' All three category buttons follow the same privilege.
					frmNote.AllowCreateCategories = If(.CoreUser.AllowManageCategories, Windows.Visibility.Visible, Windows.Visibility.Collapsed)
					frmNote.AllowUpdateCategories = If(.CoreUser.AllowManageCategories, Windows.Visibility.Visible, Windows.Visibility.Collapsed)
					frmNote.AllowDeleteCategories = If(.CoreUser.AllowManageCategories, Windows.Visibility.Visible, Windows.Visibility.Collapsed)
				End With
			End If
			' If the list has not arrived yet, CategoryListTransferControlAsyncCompleted assigns
			' it to the open editors later.
			If CategoryList IsNot Nothing Then
				frmNote.CategoryList = CategoryList
			End If
			frmNote.Show()
			Return True
		End Function
		''' <summary>
		''' A note is being closed, unbind event handlers
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub OnNoteClosed(sender As Object, e As NoteActionEventArgs)
			' Remove returns False for an unknown Guid, so a repeated close does not unbind twice.
			If DictEditNote.Remove(e.Note.Guid) = False Then
				Return
			End If
			Dim frmNote = TryCast(sender, FrmNoteEditor)
			If frmNote Is Nothing Then
				Return
			End If
			RemoveHandler frmNote.SaveNeeded, SaveNeededDelegate
			RemoveHandler frmNote.NoteClosed, AddressOf OnNoteClosed
			RemoveHandler frmNote.ModifyCategoryClicked, AddressOf OnModifyCategoryClicked
			RemoveHandler frmNote.CreateCategoryClicked, AddressOf OnCreateCategoryClicked
		End Sub
		''' <summary>
		''' Edit the selected category (template)
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub OnModifyCategoryClicked(sender As Object, e As CategoryActionEventArgs)
			CategoryEditManager.EditCategory(e.Category)
		End Sub
		''' <summary>
		''' Create a new category (template)...the category does not really exist yet in the database.
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub OnCreateCategoryClicked(sender As Object, e As CategoryActionEventArgs)
			CategoryEditManager.EditCategory(e.Category)
		End Sub
		''' <summary>
		''' Editing requires a list of all templates/categories
		''' </summary>
		''' <remarks></remarks>
		Private Property HasCategoryListLoadStarted As Boolean
		Public Property CategoryList As ObjectModel.ObservableCollection(Of Unique.WPFToolKit.Note.CategoryViewModel)
		Public Sub LoadCategoriesAsync()
			If HasCategoryListLoadStarted Then
				Return
			End If
			' The flag is set before the request is sent and is never reset, so a failed load is
			' not retried.
			HasCategoryListLoadStarted = True
			Dim state As New ModelState("NoteCategory.LIST")
			state.HashTable("SchemaName") = PrimaryTableName
			WinController.TransferControlAsync(state, AddressOf CategoryListTransferControlAsyncCompleted)
		End Sub
		''' <summary>
		''' Category list has been loaded
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Public Event CategoryListLoaded(sender As Object, e As EventArgs)

		''' <summary>
		''' Create the View Model of each of the View Models from the DTO list
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		''' <remarks></remarks>
		Private Sub CategoryListTransferControlAsyncCompleted(sender As Object, e As ModelState)
			Dim categories = New ObjectModel.ObservableCollection(Of Unique.WPFToolKit.Note.CategoryViewModel)
			' On failure the existing items are relabelled as errors. CategoryList keeps its old
			' collection and CategoryListLoaded is not raised.
			If e.Exception IsNot Nothing Then
				DisplayMessage.ShowErrorForm(Nothing, New ApplicationException("Failed to load the category list.", e.Exception), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
				If Me.CategoryList IsNot Nothing Then
					For Each vm In Me.CategoryList
						'Not sure what to do with the current
						vm.CategoryName = "<<Error:  Unknown>>"
					Next
				End If
			Else
				' DirectCast throws if "DTOList" does not hold a List(Of DTOBasic).
				Dim DTOCategoryList = DirectCast(e.HashTable("DTOList"), List(Of Unique.DTO.Table.NoteCategory.DTOBasic))
				For Each dto As Unique.DTO.Table.NoteCategory.DTOBasic In DTOCategoryList
					Dim category = New Unique.WPFToolKit.Note.CategoryViewModel(dto)
					categories.Add(category)
				Next
				' This replaces the collection rather than filling the old one. Editors that
				' already hold a list keep it, and only editors without one are given the new
				' list.
				Me.CategoryList = categories
				''We multi-thread, the list may already be loaded.
				For Each kvp In DictEditNote
					Dim frmNote = kvp.Value.FrmNote
					If frmNote.CategoryList Is Nothing Then
						frmNote.CategoryList = Me.CategoryList
					End If
				Next
				RaiseEvent CategoryListLoaded(Me, EventArgs.Empty)
			End If
		End Sub

		''' <summary>
		''' Save or update template from the EditTemplateManager
		''' </summary>
		''' <remarks></remarks>
		Private WithEvents CategoryEditManager As CategoryTemplateEditManager
		Private Sub CategoryEditManager_NoteCategorySaved(sender As Object, e As CategoryActionEventArgs) Handles CategoryEditManager.NoteCategorySaved
			' The match is by Guid, and a match is updated in place so editors showing that object
			' see the change. A Guid that is not found means a new category, which is appended.
			If Me.CategoryList Is Nothing Then
				Return
			End If
			For Each ctg In Me.CategoryList
				If ctg.Guid = e.Category.Guid Then
					ctg.CategoryName = e.Category.CategoryName
					ctg.TemplateXML = e.Category.TemplateXML
					Return
				End If
			Next
			Me.CategoryList.Add(e.Category)

		End Sub

	End Class

End Namespace
