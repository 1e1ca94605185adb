' Members that the classes of User.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class User
        Public Const TblName As String = "User_Main"
        Private m_DbFields As DBFieldCollection
        ' Length of User_Name and Operator_Number; UserLookup, the lookup copy of the user names,
        ' gives User_Name 255.
        Private Const LengthOfUserName As Integer = 255
    End Class
End Namespace
