' Exposes the list's items as a typed list; reading converts whatever ItemsSource holds back to
' that type.
Imports System.Windows.Controls
Imports Unique.Model

Namespace Specialized
Public Class GoodBadList

  Public Property DataSource As List(Of GoodBadItemModel)
    Get
      Return lstItems.ItemsSource
    End Get
    Set(ByVal value As List(Of GoodBadItemModel))
      lstItems.ItemsSource = value
    End Set
  End Property


End Class
End Namespace
