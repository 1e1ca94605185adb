' The Fields / AdditionalFields enums that the classes of WorkOrderDataField.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class WorkOrderDataField
            Public Enum Fields
                GUID
                OrderGUID
                OrderWorkCenterGUID
                FieldGUID
                FieldPosition
                DisplayName
                db_Table_Name
                Standard_Field_Name
                Value
                ExtendedValue
                IsOptional
                IsComponent
                Mask
                Minimum_Length
                Maximum_Length
                Is_Drop_Down
                Is_Currency
                Custom_Field_Help
                IsSectionHeader
                IsComplete
                LayerNumber
                IsRequired
                DataType
                IsFromMasterAccount
                dataElementType
            End Enum
        End Class
    End Class
End Namespace
