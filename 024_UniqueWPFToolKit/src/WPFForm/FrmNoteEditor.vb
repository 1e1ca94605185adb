Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Data
Imports System.Windows.Documents
Imports Unique.WPFToolKit.Note

Namespace WPFForm
''' <summary>
''' The window a note (or a note category's template) is written in: its category, subject and
''' rich text. The window does not save by itself: Save and Save and Close copy the text into the
''' note view model and raise SaveNeeded, whose handler stores the note and sets Cancel when that
''' failed (the window then stays open). Closing raises NoteClosed. The category buttons ask the
''' owner to create or change a category (CreateCategoryClicked, ModifyCategoryClicked).
''' </summary>
Public Class FrmNoteEditor
    Inherits Window

    Public Delegate Sub SaveNeededEventHandler(ByVal sender As Object, ByVal e As NoteActionEventArgs)

    ''' <summary>The note must be saved: the view model holds the edited text. Set Cancel when the save failed.</summary>
    Public Event SaveNeeded As SaveNeededEventHandler
    ''' <summary>The window closed (saved or not).</summary>
    Public Event NoteClosed(ByVal sender As Object, ByVal e As NoteActionEventArgs)
    ''' <summary>The user asked to change the chosen category (its name and template).</summary>
    Public Event ModifyCategoryClicked(ByVal sender As Object, ByVal e As CategoryActionEventArgs)
    ''' <summary>The user asked for a new category; the event carries a new, empty category.</summary>
    Public Event CreateCategoryClicked(ByVal sender As Object, ByVal e As CategoryActionEventArgs)

    Private ReadOnly m_note As NoteViewModel
    Private ReadOnly m_categoryRow As New DockPanel
    Private ReadOnly m_cboCategory As New ComboBox
    Private ReadOnly m_btnCreateCategory As New Button
    Private ReadOnly m_btnModifyCategory As New Button
    Private ReadOnly m_txtSubject As New TextBox
    Private ReadOnly m_lblSubject As New TextBlock
    Private ReadOnly m_rtbText As New RichTextBox
    Private m_categoryList As ObservableCollection(Of CategoryViewModel)
    Private m_allowDeleteCategories As Visibility = Visibility.Collapsed
    Private m_isTemplate As Boolean
    Private m_hasChanges As Boolean
    Private m_isLoading As Boolean

    Public Sub New(ByVal p_note As NoteViewModel)
        m_note = p_note
        Me.Title = "Note"
        Me.Width = 640
        Me.Height = 520
        Me.MinWidth = 400
        Me.MinHeight = 300
        Me.DataContext = p_note
        BuildLayout()
        LoadFromNote()
    End Sub

#Region "Properties"

    ''' <summary>The note being edited.</summary>
    Public ReadOnly Property Note As NoteViewModel
        Get
            Return m_note
        End Get
    End Property

    ''' <summary>The categories the note can be filed under; the note's own category is chosen in it (by key) when it arrives.</summary>
    Public Property CategoryList As ObservableCollection(Of CategoryViewModel)
        Get
            Return m_categoryList
        End Get
        Set(ByVal value As ObservableCollection(Of CategoryViewModel))
            m_categoryList = value
            m_isLoading = True
            Try
                m_cboCategory.ItemsSource = value
                m_cboCategory.SelectedItem = Nothing
                If value IsNot Nothing AndAlso m_note.NoteCategory IsNot Nothing Then
                    For Each category As CategoryViewModel In value
                        If category.Guid = m_note.NoteCategory.Guid Then
                            m_cboCategory.SelectedItem = category
                            Exit For
                        End If
                    Next
                End If
            Finally
                m_isLoading = False
            End Try
        End Set
    End Property

    Public Property AllowCreateCategories As Visibility
        Get
            Return m_btnCreateCategory.Visibility
        End Get
        Set(ByVal value As Visibility)
            m_btnCreateCategory.Visibility = value
        End Set
    End Property

    Public Property AllowUpdateCategories As Visibility
        Get
            Return m_btnModifyCategory.Visibility
        End Get
        Set(ByVal value As Visibility)
            m_btnModifyCategory.Visibility = value
        End Set
    End Property

    ''' <summary>
    ''' Whether the user may delete categories. Categories are deleted from the category list of
    ''' the note manager, not from this window; the value is kept for the owner to read.
    ''' </summary>
    Public Property AllowDeleteCategories As Visibility
        Get
            Return m_allowDeleteCategories
        End Get
        Set(ByVal value As Visibility)
            m_allowDeleteCategories = value
        End Set
    End Property

#End Region

#Region "Layout"

    Private Sub BuildLayout()
        Dim root As New DockPanel With {.Margin = New Thickness(8), .LastChildFill = True}

        ' Category: the list and its buttons.
        m_categoryRow.Margin = New Thickness(0, 0, 0, 6)
        Dim lblCategory As New TextBlock With {.Text = "Category:", .Width = 60, .VerticalAlignment = VerticalAlignment.Center}
        DockPanel.SetDock(lblCategory, Dock.Left)
        m_categoryRow.Children.Add(lblCategory)
        m_btnModifyCategory.Content = "Edit Category"
        m_btnModifyCategory.Margin = New Thickness(4, 0, 0, 0)
        m_btnModifyCategory.Padding = New Thickness(6, 1, 6, 1)
        DockPanel.SetDock(m_btnModifyCategory, Dock.Right)
        m_categoryRow.Children.Add(m_btnModifyCategory)
        m_btnCreateCategory.Content = "New Category"
        m_btnCreateCategory.Margin = New Thickness(4, 0, 0, 0)
        m_btnCreateCategory.Padding = New Thickness(6, 1, 6, 1)
        DockPanel.SetDock(m_btnCreateCategory, Dock.Right)
        m_categoryRow.Children.Add(m_btnCreateCategory)
        m_cboCategory.DisplayMemberPath = "CategoryName"
        m_categoryRow.Children.Add(m_cboCategory)
        DockPanel.SetDock(m_categoryRow, Dock.Top)
        root.Children.Add(m_categoryRow)

        ' Subject.
        Dim subjectRow As New DockPanel With {.Margin = New Thickness(0, 0, 0, 6)}
        m_lblSubject.Text = "Subject:"
        m_lblSubject.Width = 60
        m_lblSubject.VerticalAlignment = VerticalAlignment.Center
        DockPanel.SetDock(m_lblSubject, Dock.Left)
        subjectRow.Children.Add(m_lblSubject)
        subjectRow.Children.Add(m_txtSubject)
        DockPanel.SetDock(subjectRow, Dock.Top)
        root.Children.Add(subjectRow)

        ' Save, Save and Close, Cancel.
        Dim buttons As New StackPanel With {.Orientation = Orientation.Horizontal, .HorizontalAlignment = HorizontalAlignment.Right, .Margin = New Thickness(0, 6, 0, 0)}
        buttons.Children.Add(NewButton("Save", AddressOf BtnSave_Click))
        buttons.Children.Add(NewButton("Save and Close", AddressOf BtnSaveAndClose_Click))
        buttons.Children.Add(NewButton("Cancel", AddressOf BtnCancel_Click))
        DockPanel.SetDock(buttons, Dock.Bottom)
        root.Children.Add(buttons)

        ' The text fills the rest.
        m_rtbText.AcceptsTab = True
        m_rtbText.VerticalScrollBarVisibility = ScrollBarVisibility.Auto
        root.Children.Add(m_rtbText)

        Me.Content = root

        AddHandler m_btnCreateCategory.Click, AddressOf BtnCreateCategory_Click
        AddHandler m_btnModifyCategory.Click, AddressOf BtnModifyCategory_Click
        AddHandler m_cboCategory.SelectionChanged, AddressOf CboCategory_SelectionChanged
        AddHandler m_txtSubject.TextChanged, AddressOf Editor_Changed
        AddHandler m_rtbText.TextChanged, AddressOf Editor_Changed
    End Sub

    Private Shared Function NewButton(ByVal caption As String, ByVal handler As RoutedEventHandler) As Button
        Dim btn As New Button With {.Content = caption, .MinWidth = 80, .Margin = New Thickness(4, 0, 0, 0), .Padding = New Thickness(6, 2, 6, 2)}
        AddHandler btn.Click, handler
        Return btn
    End Function

    ''' <summary>The subject and text of the note (or the template's name and text) into the editors.</summary>
    Private Sub LoadFromNote()
        m_isLoading = True
        Try
            m_txtSubject.Text = m_note.NoteSubject
            m_rtbText.Document = m_note.GenerateNewDocument()
            m_hasChanges = False
        Finally
            m_isLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Shows the window for a note category's template: the subject is the category's name and
    ''' the text its template; a template has no category of its own.
    ''' </summary>
    Public Sub SetFormForTemplateEditing()
        m_isTemplate = True
        Me.Title = "Note Template"
        m_lblSubject.Text = "Name:"
        m_categoryRow.Visibility = Visibility.Collapsed
    End Sub

#End Region

#Region "Editing"

    Private Sub Editor_Changed(ByVal sender As Object, ByVal e As EventArgs)
        If Not m_isLoading Then m_hasChanges = True
    End Sub

    ''' <summary>
    ''' A category chosen for the note; a note with no text yet takes the category's template.
    ''' </summary>
    Private Sub CboCategory_SelectionChanged(ByVal sender As Object, ByVal e As SelectionChangedEventArgs)
        If m_isLoading Then Exit Sub
        Dim category As CategoryViewModel = TryCast(m_cboCategory.SelectedItem, CategoryViewModel)
        m_note.NoteCategory = category
        m_hasChanges = True
        If category Is Nothing OrElse String.IsNullOrEmpty(category.TemplateXML) Then Exit Sub
        If DocumentText(m_rtbText.Document).Trim.Length > 0 Then Exit Sub
        m_isLoading = True
        Try
            m_rtbText.Document = Unique.Utilities.HtmlToXamlConverter.ConvertHtmlToFlowDocument(category.TemplateXML)
        Finally
            m_isLoading = False
        End Try
    End Sub

    Private Sub BtnCreateCategory_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        RaiseEvent CreateCategoryClicked(Me, New CategoryActionEventArgs(New CategoryViewModel()))
    End Sub

    Private Sub BtnModifyCategory_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Dim category As CategoryViewModel = TryCast(m_cboCategory.SelectedItem, CategoryViewModel)
        If category Is Nothing Then
            MessageBox.Show(Me, "Choose the category to edit first.", "Edit Category", MessageBoxButton.OK, MessageBoxImage.Information)
            Exit Sub
        End If
        RaiseEvent ModifyCategoryClicked(Me, New CategoryActionEventArgs(category))
    End Sub

    Private Shared Function DocumentText(ByVal doc As FlowDocument) As String
        If doc Is Nothing Then Return String.Empty
        Return New TextRange(doc.ContentStart, doc.ContentEnd).Text
    End Function

    ''' <summary>
    ''' Copies the editors into the note (the text as plain text and as HTML) and asks the owner to
    ''' save it; False when the owner could not.
    ''' </summary>
    Private Function SaveNote() As Boolean
        m_note.NoteSubject = m_txtSubject.Text
        m_note.NoteText = DocumentText(m_rtbText.Document).TrimEnd()
        m_note.RichNoteTextXML = Unique.Utilities.HtmlFromXamlConverter.ConvertXamlToHtml(Markup.XamlWriter.Save(m_rtbText.Document), False)
        If Not m_isTemplate Then m_note.NoteCategory = TryCast(m_cboCategory.SelectedItem, CategoryViewModel)

        Dim args As New NoteActionEventArgs(m_note)
        RaiseEvent SaveNeeded(Me, args)
        If args.Cancel Then Return False
        m_note.RefreshDocument()
        m_hasChanges = False
        Return True
    End Function

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        SaveNote()
    End Sub

    Private Sub BtnSaveAndClose_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If SaveNote() Then Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        m_hasChanges = False
        Me.Close()
    End Sub

    ''' <summary>Unsaved changes: the user chooses to save them, drop them or stay.</summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        If e.Cancel OrElse Not m_hasChanges Then Exit Sub
        Select Case MessageBox.Show(Me, "Save the changes before closing?", Me.Title, MessageBoxButton.YesNoCancel, MessageBoxImage.Question)
            Case MessageBoxResult.Yes
                If Not SaveNote() Then e.Cancel = True
            Case MessageBoxResult.Cancel
                e.Cancel = True
        End Select
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        MyBase.OnClosed(e)
        RaiseEvent NoteClosed(Me, New NoteActionEventArgs(m_note))
    End Sub

#End Region

End Class
End Namespace
