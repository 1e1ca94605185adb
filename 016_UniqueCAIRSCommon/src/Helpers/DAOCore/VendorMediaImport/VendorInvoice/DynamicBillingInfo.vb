Imports Unique.Framework.SystemSetting

Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
    ''' <summary>
    ''' The dynamic billing settings a vendor invoice import needs, read once per import run by
    ''' Load. Later changes to the settings are not seen by a loaded instance.
    ''' </summary>
    Public Class DynamicBillingInfo

        Private Sub New()
        End Sub

        Public Shared Function Load() As DynamicBillingInfo
            Dim info As New DynamicBillingInfo
            ' As in BillingSettings, funded programs force dynamic billing on whatever the
            ' Official Billing System setting says.
            If LoadStandard.GetBoolean("Use Funded Program", False) Then
                info.UseDynamicBilling = True
            Else
                info.UseDynamicBilling = New SysSettings.ValueHelper.OfficialBillingSystem().ShowDynamicMenus
            End If
            Using settingManager As New Framework.GUIDSetting.Data.LoadByKey()
                info.DefaultCustomerCodeGuid = settingManager.LoadSettingValue("DefaultCustomerCode")
            End Using
            Return info
        End Function

        Public Property UseDynamicBilling As Boolean
        ''' <summary>
        ''' The "DefaultCustomerCode" GUID setting given to billed assignments the import creates.
        ''' Nothing when it is not set.
        ''' </summary>
        Public Property DefaultCustomerCodeGuid As Guid?

    End Class
End Namespace
