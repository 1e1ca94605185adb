' Members that the classes of PreventiveMaintenanceJobAssocs.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class PreventiveMaintenanceJobLandRadioAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobLandRadioAssoc"
    End Class
End Namespace

Namespace Schema
    Partial Class PreventiveMaintenanceJobAccountAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobAccountAssoc"
    End Class
End Namespace

Namespace Schema
    Partial Class PreventiveMaintenanceJobSetDeviceAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobSetDeviceAssoc"
    End Class
End Namespace

Namespace Schema
    Partial Class PreventiveMaintenanceJobSubscriberAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobSubscriberAssoc"
    End Class
End Namespace

Namespace Schema
    Partial Class PreventiveMaintenanceJobAuthCodeAssoc
        Public Const TblName As String = "PreventiveMaintenanceJobAuthCodeAssoc"
    End Class
End Namespace
