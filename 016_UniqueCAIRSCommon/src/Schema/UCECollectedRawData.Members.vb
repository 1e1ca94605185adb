' Members that the classes of UCECollectedRawData.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class UCE_RepriceCalls_Request
        Public Const TblName As String = "UCE_RepriceCalls_Request"
    End Class
End Namespace

Namespace Schema
    Partial Class UCE_DigitsToAdd
        Public Const TblName As String = "UCE_DigitsToAdd"
    End Class
End Namespace

Namespace Schema
    Partial Class UCE_DigitsToAddDetails
        Public Const TblName As String = "UCE_DigitsToAddDetails"
    End Class
End Namespace

Namespace Schema
    Partial Class UCECollectedRawData
        Public Const TblName As String = "UCECollectedRawData"
    End Class
End Namespace
