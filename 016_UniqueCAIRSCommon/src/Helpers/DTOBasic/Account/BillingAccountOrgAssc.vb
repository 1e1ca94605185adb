' Holds one pairing of a billing account GUID with an organization GUID, and TransferDataTo copies
' both onto any other IBillingAcctOrgAssc implementation.
Imports Unique.DTO.Interface.Table

Namespace Helpers.DTOBasic.Account
	Public Class BillingAccountOrgAssc
		Implements IBillingAcctOrgAssc

		Public Sub New()
		End Sub

		Public Sub TransferDataTo(ByVal copyTo As IBillingAcctOrgAssc)
			copyTo.BillingAccount = BillingAccount
            copyTo.OrgGuid = OrgGuid
		End Sub

		Public Property BillingAccount As System.Guid Implements IBillingAcctOrgAssc.BillingAccount
		Public Property OrgGuid As System.Guid Implements IBillingAcctOrgAssc.OrgGuid
	End Class
End Namespace
