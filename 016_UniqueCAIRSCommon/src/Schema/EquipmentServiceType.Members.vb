' ImportedChargeBillingPolicy, the choices for the Default_Vendor_Import_Charge_Billing_Policy
' and Default_System_Charge_Billing_Policy columns of EquipmentServiceType (and the item's own
' Vendor_Import_Charge_Billing_Policy and System_Charge_Billing_Policy of EquipmentServiceMain).
' The columns are Byte. Do_Not_Bill is 0, like ZeroCostBillingPolicy.Do_Not_Bill, because the
' helpers fall back to it when neither the item nor its type holds a policy and billing treats an
' unresolved policy as the zero value; the other members follow in the order billing uses them.

Namespace Schema
    Partial Public Class EquipmentServiceType
        Public Enum ImportedChargeBillingPolicy As Byte
            Do_Not_Bill = 0
            NoChargeIfVendorImported = 1
            ZeroChargeIfVendorImported = 2
            AutomaticReceiptAllowSysReconExclude = 3
            AutomaticReceiptAllowSysReconIncludeAsZeroCost = 4
        End Enum
    End Class
End Namespace
