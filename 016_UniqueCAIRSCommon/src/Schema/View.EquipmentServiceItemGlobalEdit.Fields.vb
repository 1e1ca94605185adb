' The Fields / AdditionalFields enums that the classes of View.EquipmentServiceItemGlobalEdit.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class EquipmentServiceItemGlobalEdit
            Public Enum Fields
                GUID
                Equipment_or_Service_Name
                Equipment_Or_Service_Type
                WarehouseGUID
                Item_Vendor
                Purchase_Order_Number
                Rack
                Shelf
                Bin
                Item_Information_1
                Item_Information_2
                Item_Information_3
                Item_Information_4
                VendorGUID
                Inventory_Policy
                Is_Service_Type
                EquipmentServiceMainGUID
            End Enum
        End Class
    End Class
End Namespace
