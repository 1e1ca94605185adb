' Members that the classes of DirectoryLineProperties.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class DirectoryLineProperties
        Public Const TblName As String = "DirectoryLineProperties"
        ' ConfiguredSetDevice names a column's DBField as Fld(Fields.X), the same lookup as DBFieldItem.
        Public Function Fld(ByVal whichField As Fields) As DBField
            Return DBFieldItem(whichField)
        End Function
    End Class
End Namespace
