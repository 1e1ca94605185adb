' Members that the classes of HelpCodes.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class CoreFieldName
        Public Const TblName As String = "CoreFieldName"
        ''' <summary>Length of Standard_Name and Custom_Name: that of the other field-name columns (256).</summary>
        Public Const DisplayNameMaxLength As Integer = 256
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class CoreDisplayKey
        Public Const TblName As String = "CoreDisplayKey"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class CrossImportDetail
        Public Const TblName As String = "CrossImportDetail"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace

Namespace Schema
    Partial Class CrossImportRawDetail
        Public Const TblName As String = "CrossImportRawDetail"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
