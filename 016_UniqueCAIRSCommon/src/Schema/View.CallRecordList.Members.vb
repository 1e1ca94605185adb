' Members that the classes of View.CallRecordList.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class BuildingEmergencyResponseLocationList
            Public Const ViewNameShared As String = "BuildingEmergencyResponseLocationList"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CallTypeTypeOfService
            Public Const ViewNameShared As String = "CallTypeTypeOfService"
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class CallRecordList
            Public Const ViewNameShared As String = "CallRecordList"
        End Class
    End Class
End Namespace
