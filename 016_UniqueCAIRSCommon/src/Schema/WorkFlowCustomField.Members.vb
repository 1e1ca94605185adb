' Members that the classes of WorkFlowCustomField.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class WorkFlowCustomField
        Public Const TblName As String = "WorkFlowCustomField"
        Private m_DbFields As DBFieldCollection

        ''' <summary>The custom field's type, stored in Field_Type; the values of Unique.DTO.Table.WorkFlowCustomField.Type.</summary>
        Public Enum Type As Byte
            YesNo = 0
            Text = 1
            EntryDate = 2
            Dropdown = 3
        End Enum
    End Class
End Namespace

Namespace Schema
    Partial Class WorkFlowCustomDropDownValues
        Public Const TblName As String = "WorkFlowCustomDropDownValues"
        Private m_DbFields As DBFieldCollection
    End Class
End Namespace
