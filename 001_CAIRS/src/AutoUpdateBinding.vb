''' <summary>
''' Binds a control property to a data member so the source is written on every property change
''' rather than on validation, and the control is refreshed the same way.
''' </summary>
Friend Class AutoUpdateBinding
    Inherits System.Windows.Forms.Binding

    Public Sub New(ByVal propertyName As String, ByVal dataSource As Object, ByVal dataMember As String)
        MyBase.New(propertyName, dataSource, dataMember)
        Me.DataSourceUpdateMode = System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged
        Me.ControlUpdateMode = System.Windows.Forms.ControlUpdateMode.OnPropertyChanged
    End Sub

End Class
