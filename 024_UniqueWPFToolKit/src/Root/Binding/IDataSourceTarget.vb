Namespace Root.Binding
    ''' <summary>
    ''' A control that shows a data source.
    ''' </summary>
    Public Interface IDataSourceBase
        Property DataSource As Object
    End Interface

    ''' <summary>
    ''' A control that shows a data source and tells before and after its source is changed.
    ''' </summary>
    Public Interface IDataSourceTarget
        Inherits IDataSourceBase
        Event BeforeDataSourceChanged(sender As Object, e As DataSourceEventArgs)
        Event AfterDataSourceChanged(sender As Object, e As DataSourceEventArgs)
    End Interface
End Namespace
