' Copies the site, organization and subscriber references from the control's work order info into
' named fields of the same control. Each field name is optional, and an empty name skips that
' field.
Namespace ControlUtilities.AMC
    Public Class FillManager
        Private Property AmcDetails As AddModifyDisplayControl
        Public Sub New(ByVal amcDetail As AddModifyDisplayControl)
            AmcDetails = amcDetail
        End Sub
        Public Sub AutoFillWorkOrderInfoIfNeeded(ByVal fnSiteGuid As String, fnOrgGuid As String, fnSubscriberGuid As String)
            If AmcDetails.WorkOrderInfo Is Nothing Then Return

            If fnSiteGuid <> String.Empty Then
                AmcDetails.CurrentCellValue(fnSiteGuid) = AmcDetails.WorkOrderInfo.SiteGUID
            End If

            ' GetValueOrDefault(Guid.Empty) treats a missing and an empty GUID alike, so the
            ' reference field keeps its current value; the site GUID is copied without this check.
            If fnOrgGuid <> String.Empty AndAlso AmcDetails.WorkOrderInfo.OrganizationGUID.GetValueOrDefault(Guid.Empty) <> Guid.Empty Then
                AmcDetails.UpdateReferenceFieldValue(fnOrgGuid, AmcDetails.WorkOrderInfo.OrganizationGUID.Value)
            End If

            If fnSubscriberGuid <> String.Empty AndAlso AmcDetails.WorkOrderInfo.SubscriberGUID.GetValueOrDefault(Guid.Empty) <> Guid.Empty Then
                AmcDetails.UpdateReferenceFieldValue(fnSubscriberGuid, AmcDetails.WorkOrderInfo.SubscriberGUID.Value)
            End If

        End Sub
    End Class

End Namespace
