' Shows a list of menu access items and tracks whether the user has toggled any visibility check
' box since the list was last assigned.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports UWTK = Unique.WPFToolKit
Imports UBOS = Unique.SP.Security
Imports System.Collections.Generic
Namespace SPSecurity

    Public Class MenuManagementControl
        Public Property HasChanges As Boolean

        Public Property ItemsSource As List(Of UBOS.Model.MenuAccessItemModel)
            Get
                Return lstItems.ItemsSource
            End Get
            Set(value As List(Of UBOS.Model.MenuAccessItemModel))
                lstItems.ItemsSource = value
                ' Assigning a new list starts a fresh edit session, so HasChanges reflects only
                ' changes made after this load.
                HasChanges = False
            End Set
        End Property

        Private Sub chkVisible_Checked(sender As Object, e As System.Windows.RoutedEventArgs)
            ' Checked also fires while the list builds its items from bound data; the IsLoaded
            ' test keeps those events from counting as user changes.
            If DirectCast(e.Source, FrameworkElement).IsLoaded Then
                Me.HasChanges = True
            End If
        End Sub
        Private Sub chkVisible_Unchecked(sender As Object, e As System.Windows.RoutedEventArgs)
            If DirectCast(e.Source, FrameworkElement).IsLoaded Then
                Me.HasChanges = True
            End If
        End Sub
    End Class
End Namespace
