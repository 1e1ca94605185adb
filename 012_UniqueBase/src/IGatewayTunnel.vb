' Write entry points on a business object: update and insert return the object, delete returns
' nothing.
Imports System.ComponentModel

Public Interface IGatewayTunnel(Of BO As IBusinessBase)

	<EditorBrowsable(EditorBrowsableState.Never)> _
	Function Gateway_Update() As BO

	<EditorBrowsable(EditorBrowsableState.Never)> _
	Function Gateway_Insert() As BO

	<EditorBrowsable(EditorBrowsableState.Never)> _
	Sub Gateway_Delete()

End Interface
