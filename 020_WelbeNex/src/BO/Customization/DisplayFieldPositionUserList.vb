' A serializable list business object of DisplayFieldPositionUser items, whose behavior all comes
' from BusinessListObject.
Namespace BO.Customization
<Serializable()>
Public Class DisplayFieldPositionUserList
	Inherits BusinessListObject(Of DisplayFieldPositionUserList, DisplayFieldPositionUser, Unique.DTO.Table.CoreDisplayFieldPositionUser.DTOBasic)

End Class
End Namespace
