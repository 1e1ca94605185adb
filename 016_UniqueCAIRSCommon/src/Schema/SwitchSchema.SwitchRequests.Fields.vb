' The Fields / AdditionalFields enums that the classes of SwitchSchema.SwitchRequests.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class SwitchRequest
        Public Enum Fields
            GUID
            SwitchGUID
            OrderGUID
            UserGUID
            ScriptGUID
            ProcessName
            RequestDate
            Status
            StartDate
            PrecursorGUID
            RequestKey
            ' The end of a scheduled request (named by the client's FrmRequestSchedule, which lets the user set it); nullable, session-8 ruling.
            EndDate
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchRequestLog
        Public Enum Fields
            RequestGUID
            CommData
            EventData
            TraceData
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchRequestParameter
        Public Enum Fields
            RequestGUID
            Parameter_Name
            Parameter_Value
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class SwitchRequestReturnValue
        Public Enum Fields
            RequestGUID
            ReturnValue
            NotificationMessage
            WarningMessage
            ErrorMesssage
        End Enum
    End Class
End Namespace
