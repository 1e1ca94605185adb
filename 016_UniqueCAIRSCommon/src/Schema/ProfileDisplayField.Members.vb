' Members that the classes of ProfileDisplayField.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).
' A BaseDisplayCustomization subclass also gets the base's TableOrViewName and DataFields, which are its TableName and DBFields.

Namespace Schema
    Partial Class ProfileDisplayField
        Public Const TblName As String = "ProfileDisplayField"
        Private m_DbFields As DBFieldCollection
        ''' <summary>BaseDisplayCustomization's data definition members: this table's TableName and DBFields.</summary>
        Public Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return TableName
            End Get
        End Property
        Public Overrides ReadOnly Property DataFields() As DBFieldCollection
            Get
                Return DBFields
            End Get
        End Property
    End Class
End Namespace
