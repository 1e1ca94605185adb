' Exercises ChecklistViewModel and CheckListCollection: the NewSelected and NewUnselected
' factories set caption and selection, assigning a property its current value still raises
' PropertyChanged, and AddItem stores and returns the instance passed in.
Imports System.ComponentModel
Imports Unique.WPFToolKit

Public Class ChecklistTests

    <Fact>
    Public Sub NewSelectedAndNewUnselectedSetCaptionAndSelection()
        Dim selected = ChecklistViewModel.NewSelected("Voice mail")
        Dim unselected = ChecklistViewModel.NewUnselected("Call waiting")

        Assert.Equal("Voice mail", selected.Caption)
        Assert.True(selected.Selected)
        Assert.Equal("Call waiting", unselected.Caption)
        Assert.False(unselected.Selected)
    End Sub

    <Fact>
    Public Sub SettingTheSameSelectionStillTellsBindings()
        Dim item = ChecklistViewModel.NewSelected("Voice mail")
        Dim changed As New List(Of String)
        AddHandler item.PropertyChanged, Sub(sender As Object, e As PropertyChangedEventArgs) changed.Add(e.PropertyName)

        ' Both assignments repeat existing values, yet each is expected to raise one notification,
        ' in assignment order.
        item.Selected = True
        item.Caption = "Voice mail"

        Assert.Equal(New String() {"Selected", "Caption"}, changed.ToArray())
    End Sub

    <Fact>
    Public Sub AddItemAddsAndReturnsTheSameRow()
        Dim list As New CheckListCollection
        Dim item = ChecklistViewModel.NewUnselected("Hunt group")

        Dim added = list.AddItem(item)

        Assert.Same(item, added)
        ' Assert.Single fails unless the collection holds exactly one item, and that item must be
        ' the same reference.
        Assert.Same(item, Assert.Single(list))
    End Sub

End Class
