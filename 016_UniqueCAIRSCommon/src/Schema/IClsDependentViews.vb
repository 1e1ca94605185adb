Namespace Schema
Public Interface IClsDependentViews

    ''' <summary>
    ''' This is a list of views that use this DataDefinition 
    ''' as a source of one of the fields in the view.
    ''' </summary>
    Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView)

End Interface
End Namespace
