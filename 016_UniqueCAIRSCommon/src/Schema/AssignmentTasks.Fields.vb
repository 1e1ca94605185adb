' The Fields / AdditionalFields enums that the classes of AssignmentTasks.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class OrderTroubleActivity
        Public Enum Fields
            UserGUID
            GUID
            OrderTroubleGUID
            TimeFrame
            StartTime
            StartStatus
            EndTime
            EndStatus
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class WorkOrderAssetReservation
        Public Enum Fields
            WorkOrderGUID
            AssetGUID
            AssetType
            TempReservation
            ReservedTime
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class WorkOrderOrgAssoc
        Public Enum Fields
            WorkOrderGUID
            OrgGUID
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class WorkOrderWorkCenterAssoc
        Public Enum Fields
            SentToUserGUID
            GUID
            OrderGUID
            Time_Frame
            WorkCenterGUID
            Current_Status
            Notes
            PositionInTimeFrame
            Optional_Stop
            AttnMsg
            IsRequiredInWorkFlow
            AutomatedUpdate
            SchedulingOptions
            SiteLocationGUID
        End Enum
    End Class
End Namespace
