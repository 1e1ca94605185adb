' Reads a value of a caller-chosen type V at a nullable position, the type that
' IPositionByName.GetPosition returns.
Namespace ModelHelper
Public Interface IGetDataByPosition
    Function GetValue(Of V)(ByVal pos As Integer?) As V
End Interface
End Namespace
