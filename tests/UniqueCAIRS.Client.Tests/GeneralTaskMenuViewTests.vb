Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

''' <summary>The General Tasks menu's views and the search each one sends with its list (frmGeneralTaskMenu).</summary>
Public Class GeneralTaskMenuViewTests

    Private Class TaskMenu
        Inherits CAIRS.frmGeneralTaskMenu

        Public Sub New()
            MyBase.New(New CAIRS.NewCAIRSMenuFormEventArgs())
        End Sub

        ''' <summary>The list is not loaded: the test reads the search that the load would send.</summary>
        Protected Overrides Sub LoadTreeDataAsync(ByVal treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController)
        End Sub

        ''' <summary>The search group the view sends with its list, once the user chose the view.</summary>
        Public Function SearchOf(ByVal view As String) As Search.Group
            ChangeView(view)
            Dim keys As New List(Of UniqueModelStateItem)
            LoadTreeData_AddModelStateKeys(keys)
            Return DirectCast(keys.Single(Function(k) k.KeyInModelState = "SearchController_SearchGroup").ValueInModelState, Search.Group)
        End Function
    End Class

    ''' <summary>
    ''' Open Tasks with Notes, on rows as its list's view (GeneralTaskNoteList) gives them: a note of an open task and a
    ''' note of a closed one. Only the open task's note is shown.
    ''' </summary>
    <Fact>
    Public Sub OpenTasksWithNotesShowsTheNotesOfOpenTasksOnly()
        Using menu As New TaskMenu()
            Dim search As Search.Group = menu.SearchOf("Open Tasks with Notes")

            Dim rows As New DataTable(View.GeneralTaskNoteList.ViewNameShared)
            For Each field As DBField In New View.GeneralTaskNoteList().ViewFields
                rows.Columns.Add(field.NameInView, GetType(Object))
            Next
            Dim open As DataRow = rows.Rows.Add()
            open(View.GeneralTaskNoteList.Fields.Task_Name.ToString) = "Open task"
            open(View.GeneralTaskNoteList.Fields.Note_Subject.ToString) = "Parts ordered"
            Dim closed As DataRow = rows.Rows.Add()
            closed(View.GeneralTaskNoteList.Fields.Task_Name.ToString) = "Closed task"
            closed(View.GeneralTaskNoteList.Fields.Note_Subject.ToString) = "Parts fitted"
            closed(View.GeneralTaskNoteList.Fields.Close_Date.ToString) = New DateTime(2024, 3, 1)

            Assert.Equal({"Open task"}, rows.Select(search.ToString()).Select(Function(r) r(View.GeneralTaskNoteList.Fields.Task_Name.ToString)))
        End Using
    End Sub

End Class
