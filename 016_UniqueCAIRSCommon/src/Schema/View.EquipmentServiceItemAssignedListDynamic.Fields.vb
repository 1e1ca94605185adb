' The Fields / AdditionalFields enums that the classes of View.EquipmentServiceItemAssignedListDynamic.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class EquipmentServiceItemAssignedView
            Public Enum Fields
                GUID
                Directory_Number
                Equipment_Or_Service_Type
                Equipment_Or_Service_Name
                Vendor_Equipment_Name
                Install_Date
                Delete_Date
                Quantity
                One_Time_Cost
                Serial_Number
                Amount_Billed
                VendorMediaImportProjectGUID
                VendorMediaImportProjectFileGUID
                VendorMediaImportProjectGroupGUID
            End Enum
        End Class
    End Class
End Namespace
