' Gap file: DeliveryMethod, the ways a bill reaches its account. Each method has its own preference
' column (Mail_Delivery_Preference, EMail_Delivery_Preference, read as DTO.Table.BillingAccount.DeliveryOption)
' and its own delivery date on the bill; a copy has neither preference and is always the entire
' bill. Bill delivery sends by mail, then email, then to the folder; the distribution settings name
' the printer, email and folder targets.

Namespace Schema
    Partial Public Class BillingAccount
        Public Enum DeliveryMethod As Byte
            Mail_Only = 0
            Email_Only = 1
            Copy_Only = 2
            Folder_Only = 3
            Printer = 4
            Email = 5
            Folder = 6
        End Enum
    End Class
End Namespace
