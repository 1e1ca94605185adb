' Members that the classes of PortDetailBySwitchAndUsage.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class PortDetailBySwitchAndUsage
            ' Aliases of the summary columns that the port summary query computes (not view columns).
            Private Const PortPrefixFieldName As String = "Port_Prefix"
            Private Const TotalAvailableFieldName As String = "Total_Available"
            Private Const TotalAvailablePercentFieldName As String = "Total_Available_Percent"
            Public Const ViewNameShared As String = "PortDetailBySwitchAndUsage"
        End Class
    End Class
End Namespace
