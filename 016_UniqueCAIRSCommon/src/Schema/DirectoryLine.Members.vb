' Members that the classes of DirectoryLine.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class DirectoryLine
        Public Const TblName As String = "DirectoryLine"
        ' The publish options the schemas' drop-downs list for a directory line; the stored values
        ' are the DTO's (Unique.DTO.Table.DirectoryLine.PublishOptions).
        Public Enum Publish_Options As Byte
            Published = Global.Unique.DTO.Table.DirectoryLine.PublishOptions.Published
            Non_Published = Global.Unique.DTO.Table.DirectoryLine.PublishOptions.Non_Published
            Classified = Global.Unique.DTO.Table.DirectoryLine.PublishOptions.Classified
            Temporary = Global.Unique.DTO.Table.DirectoryLine.PublishOptions.Temporary
            Alternate = Global.Unique.DTO.Table.DirectoryLine.PublishOptions.Alternate
            FrozenCopy = Global.Unique.DTO.Table.DirectoryLine.PublishOptions.FrozenCopy
            CallOnly = Global.Unique.DTO.Table.DirectoryLine.PublishOptions.CallOnly
        End Enum
        ' ConfiguredSetDevice names a column's DBField as Fld(Fields.X), the same lookup as DBFieldItem.
        Public Function Fld(ByVal whichField As DirectoryLine.Fields) As DBField
            Return DBFieldItem(whichField)
        End Function
    End Class
End Namespace
