' Holds an organization's GUID, path, name and abbreviation, with each property serving two
' IOrgRecord members, and can copy those values onto another IOrgRecord.
Imports Unique.DTO.Interface.Table

Namespace Helpers.DTOBasic.Organization
	Public Class OrgRecord
		Implements IOrgRecord

		''' <summary>
		''' One property backs both interface names, so a write through OrganizationGUID is seen
		''' through Guid; the next three properties pair up the same way.
		''' </summary>
		Public Property Guid As System.Guid Implements IOrgRecord.Guid, IOrgRecord.OrganizationGUID
		Public Property Path As String Implements IOrgRecord.Path, IOrgRecord.OrganizationPath
		Public Property Name As String Implements IOrgRecord.Name, IOrgRecord.OrganizationName
		Public Property Abbreviation As String Implements IOrgRecord.Abbreviation, IOrgRecord.OrganizationAbbreviation
		''' <summary>
		''' Copies all four members, Guid included, so the target takes this organization's
		''' identity.
		''' </summary>
		Public Sub TransferDataTo(ByVal copyTo As IOrgRecord)
			copyTo.Guid = Guid
			copyTo.Path = Path
            copyTo.Name = Name
            copyTo.Abbreviation = Abbreviation
		End Sub
	End Class
End Namespace
