' Carries a site's GUID, name and code, and copies them onto another ISiteRecord.
Imports Unique.DTO.Interface.Table

Namespace Helpers.DTOBasic.Site
	Public Class SiteRecord
		Implements ISiteRecord

		''' <summary>
		''' Each property implements two interface members, so SiteGUID, SiteName and SiteCode read
		''' the same values as Guid, Name and Code.
		''' </summary>
		Public Property Guid As Guid Implements IBase.Guid, ISiteRecord.SiteGUID
		Public Property Name As String Implements ISiteRecord.Name, ISiteRecord.SiteName
		Public Property Code As String Implements ISiteRecord.Code, ISiteRecord.SiteCode

		Public Sub TransferDataTo(ByVal copyTo As ISiteRecord)
			copyTo.Guid = Guid
            copyTo.Name = Name
            copyTo.Code = Code
		End Sub
	End Class
End Namespace
