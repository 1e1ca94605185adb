' Members that the classes of Schema.StationTemplateAndMailbox.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class StandardSetTemplateCALTETIXStation
        Public Const TblName As String = "StandardSetTemplateCALTETIXStation"
    End Class
End Namespace

Namespace Schema
    Partial Class UM8700Mailbox
        Public Const TblName As String = "UM8700Mailbox"
    End Class
End Namespace
