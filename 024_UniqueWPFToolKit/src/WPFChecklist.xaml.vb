' Exposes the inner lstCheck list's ItemsSource as a typed collection of ChecklistViewModel items;
' the getter yields Nothing when the list holds any other kind of source.
Imports Unique.WPFToolKit
Imports System.Windows.Controls
Imports System.Collections.ObjectModel
Imports Unique.Utilities

Namespace Global.Unique.WPFToolKit
Public Class WPFChecklist

    Public Property ItemsSource() As ObservableCollection(Of ChecklistViewModel)
        Get
            Return TryCast(Me.lstCheck.ItemsSource, ObservableCollection(Of ChecklistViewModel))
        End Get

        Set(ByVal value As ObservableCollection(Of ChecklistViewModel))
            Me.lstCheck.ItemsSource = value
        End Set
    End Property

End Class
End Namespace
