' Lists the items of an enumerable data context; any data context that isn't enumerable clears the
' list, since TryCast yields Nothing.
Imports System.Windows
Imports System.Windows.Controls
Namespace Menu
Public Class DescriptionLinkList

  Private Sub DescriptionLinkList_DataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.DataContextChanged
    lstItems.ItemsSource = TryCast(Me.DataContext, System.Collections.IEnumerable)
  End Sub

  Private Sub LinkButton_Click(sender As Object, e As RoutedEventArgs)

  End Sub

End Class
End Namespace
