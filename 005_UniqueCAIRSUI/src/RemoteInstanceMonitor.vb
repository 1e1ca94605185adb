''' <summary>
''' Wraps an inner control named RemoteInstanceMonitor1, passing its ItemsSource collection straight
''' through for both get and set, and offers a helper that builds an empty collection of the
''' matching type.
''' </summary>
Public Class RemoteInstanceMonitor

    Public Property ItemsSource() As ObjectModel.ObservableCollection(Of Unique.WPFToolKit.Monitor.RemoteInstanceViewModel)
        Get
            Return Me.RemoteInstanceMonitor1.ItemsSource
        End Get
        Set(ByVal value As ObjectModel.ObservableCollection(Of Unique.WPFToolKit.Monitor.RemoteInstanceViewModel))
            Me.RemoteInstanceMonitor1.ItemsSource = value
        End Set
    End Property


    ''' <summary>
    ''' Returns a new empty collection on each call without assigning it to ItemsSource.
    ''' </summary>
    Public Function CreateNewItemsSource() As ObjectModel.ObservableCollection(Of WPFToolKit.Monitor.RemoteInstanceViewModel)
        Return New ObjectModel.ObservableCollection(Of WPFToolKit.Monitor.RemoteInstanceViewModel)
    End Function
End Class
