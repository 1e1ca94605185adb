' DeliveryMethod, the ways a bill reaches its account. Each method has its own preference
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
        ''' <summary>
        ''' Account status as stored (Byte) in the status tables; the stored values are those of
        ''' DTO.Table.BillingAccount.Status. Open/Suspend/Reopen (client) name the same values;
        ''' NotStarted, Frozen, Rotation and Memorial_Mark (bill execution) were appended.
        ''' </summary>
        Public Enum Status As Byte
            Active = 0
            Open = 0
            Suspended = 1
            Suspend = 1
            Closed = 2
            Reopened = 3
            Reopen = 3
            NotStarted = 4
            Frozen = 5
            Rotation = 6
            Memorial_Mark = 7
        End Enum

        ''' <summary>
        ''' Mail/email delivery preference of an account (Mail_Delivery_Preference,
        ''' EMail_Delivery_Preference), stored values as DTO.Table.BillingAccount.DeliveryOption:
        ''' sending to the owner is the entire bill, emailing the owner is the notification only.
        ''' </summary>
        Public Enum DeliveryOption As Byte
            Entire_Bill = 0
            Send_to_the_Account_Owner_ = 0
            Notification_Only = 1
            Email_to_the_Account_Owner_ = 1
            None = 2
            Do_Not_Send_the_Bill = 2
        End Enum
    End Class
End Namespace
