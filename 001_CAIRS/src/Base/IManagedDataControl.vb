Namespace Global.Unique.Snare.Navigation.UIDefinition
    ''' <summary>
    ''' A control that holds data loaded for its host (MultiModelEditControl): the host can ask it for
    ''' pending changes, hand it the loaded model, reset it and remove the selected data.
    ''' </summary>
    Public Interface IManagedDataControl
        ReadOnly Property HasChanges As Boolean
        Sub AfterLoad(sender As Object, modelMain As Global.Unique.Utilities.ModelState)
        Sub ResetData()
        Sub RemoveSelectedData()
    End Interface
End Namespace
