' A dialog window that shows a list of ChecklistViewModel items in WPFCheckList1, with a toggle
' checkbox above it. Items can be supplied through the constructor or the ItemsSource property,
' and both simply forward to the list control. Checking or unchecking the toggle sets Selected on
' every item. OK and Cancel set DialogResult and close the window.
Imports System.Collections.ObjectModel
Imports System.Windows
Imports System.Windows.Controls

Public Class FrmChecklist
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(lstItems As ObservableCollection(Of ChecklistViewModel))
        ' Runs the designer constructor first so InitializeComponent has created WPFCheckList1
        ' before the ItemsSource setter uses it.
        Me.New()
        Me.ItemsSource = lstItems
    End Sub

    Public Property ItemsSource As ObservableCollection(Of ChecklistViewModel)
        Get
            Return Me.WPFCheckList1.ItemsSource
        End Get
        Set(value As ObservableCollection(Of ChecklistViewModel))
            Me.WPFCheckList1.ItemsSource = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable because the checkbox can be indeterminate. Setting True or False raises Checked or
    ''' Unchecked and so updates all items, while setting Nothing raises neither and leaves items as
    ''' they are.
    ''' </summary>
    Public Property IsAllCheckedValue As Boolean?
        Get
            Return Me.chkToggle.IsChecked
        End Get
        Set(value As Boolean?)
            Me.chkToggle.IsChecked = value
        End Set
    End Property

    Private Sub chkToggle_Checked(sender As Object, e As RoutedEventArgs)
        SelectSelectedForAll(True)
    End Sub

    Private Sub chkToggle_Unchecked(sender As Object, e As RoutedEventArgs)
        SelectSelectedForAll(False)
    End Sub

    Private Sub SelectSelectedForAll(newValue As Boolean)
        ' With no items bound, toggling the checkbox changes nothing.
        If Me.WPFCheckList1.ItemsSource Is Nothing Then Return

        For Each lItem In Me.WPFCheckList1.ItemsSource
            lItem.Selected = newValue
        Next
    End Sub

    Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs)
        ' Setting DialogResult only works when the window was opened with ShowDialog, and the
        ' caller reads the outcome from the ShowDialog return value.
        Me.DialogResult = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs)
        Me.DialogResult = False
        Me.Close()
    End Sub
End Class
