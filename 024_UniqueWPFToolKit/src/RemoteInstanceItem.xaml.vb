Partial Public Class RemoteInstanceItem

    ''' <summary>
    ''' Loads the empty layout from RemoteInstanceItem.xaml.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()


    End Sub

End Class
