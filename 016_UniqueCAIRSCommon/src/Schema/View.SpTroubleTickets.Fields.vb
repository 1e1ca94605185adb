' The Fields / AdditionalFields enums that the classes of View.SpTroubleTickets.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class RelatedOrdersAndTroubles
            Public Enum Fields
                Guid
                RecordGUID
                WorkOrderNumber
                WorkFlowName
                Org_Name
                SiteName
                WorkOrderDesc
                Order_Trouble_Misc_2
                Open_Date
                Current_Status
                Work_Center_Name
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class SP_SetDevice
            Public Enum Fields
                GUID
                SiteGUID
                OrganizationGUID
                BuildingGUID
                Floor
                Room
                Jack
                Primary_Number
                SubscriberGUID
                SwitchGUID
            End Enum
        End Class
    End Class
End Namespace
