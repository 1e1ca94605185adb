' Maps a field name to a nullable position, the type that IGetDataByPosition.GetValue takes.
Namespace ModelHelper
Public Interface IPositionByName
    Function GetPosition(ByVal fieldName As String) As Integer?
End Interface
End Namespace
