' Observable collection of checklist rows; AddItem returns the row it adds, so building a row and
' inserting it can be chained.
Imports System.Collections.ObjectModel

Public Class CheckListCollection
    Inherits ObservableCollection(Of ChecklistViewModel)

    Public Function AddItem(newItem As ChecklistViewModel) As ChecklistViewModel
        Me.Add(newItem)
        Return newItem
    End Function
End Class
