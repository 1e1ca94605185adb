Namespace BaseClass
''' <summary>
''' Marks a class whose values the debug action window shows as their JSON text (as laid out by the
''' class's own JSON attributes) rather than through ToString.
''' </summary>
Public Interface IJsonDebug
End Interface
End Namespace
