''' <summary>
''' An action with a key and text, run by PerformAction, exposing FieldChange and
''' BeforeActionStarted events.
''' </summary>
Public Interface IFieldAction

	Event FieldChange(ByVal sender As Object, ByVal e As FieldChangeEventArgs)
	Event BeforeActionStarted(ByVal sender As Object, ByVal e As BeforeActionStartedEventArgs)

	ReadOnly Property Key As String
	ReadOnly Property Text As String

	Sub PerformAction()

End Interface
