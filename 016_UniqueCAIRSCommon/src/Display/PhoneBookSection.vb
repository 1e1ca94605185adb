' Declares two layouts over the PhoneBookSection table, for the InsertUpdate and List keys. Both
' fill their fields Editable through Fill_SkipGuidField and leave SkipFillSchema False. They
' differ only in sorting. The form orders by section name and then GUID, while the list puts
' Sort_Order first, so sections appear in their set order before falling back to name.
Namespace Display
Partial Public Class Keys
    Public Class PhoneBookSection
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.PhoneBookSection)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Every field this helper fills is Editable.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts by name, then GUID. For example, two sections both named "Staff" are
                    ' separated by GUID.
                    Return New String() {m_schema.Fn(Schema.PhoneBookSection.Fields.Phone_Book_Section_Name), _
                                         m_schema.Fn(Schema.PhoneBookSection.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.PhoneBookSection)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Same fill call and setting as the form layout.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sort_Order leads, so a section with Sort_Order 1 named "Zoning" lists ahead
                    ' of one with Sort_Order 2 named "Admin". Name and GUID only settle ties.
                    Return New String() {m_schema.Fn(Schema.PhoneBookSection.Fields.Sort_Order), _
                                         m_schema.Fn(Schema.PhoneBookSection.Fields.Phone_Book_Section_Name), _
                                         m_schema.Fn(Schema.PhoneBookSection.Fields.GUID)}
                End Get
            End Property


            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class
    End Class

End Class
End Namespace
