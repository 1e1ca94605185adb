' Defines the List layout over PhoneBookSearchFrequentListingTag. ParentGUIDFieldName names
' PhoneBookListingGUID as the parent field. Fields are filled Editable through
' Fill_SkipGuidDataType, tags sort by Title, and SkipFillSchema is True.
Namespace Display
Partial Public Class Keys
    Public Class PhoneBookSearchFrequentListingTag
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.PhoneBookSearchFrequentListingTag)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' PhoneBookListingGUID, resolved through m_schema.Fn, is the parent field for
                    ' these rows.
                    Return m_schema.Fn(Schema.PhoneBookSearchFrequentListingTag.Fields.PhoneBookListingGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Tags sort by Title alone, with no GUID tie-break.
                    Return New String() {m_schema.Fn(Schema.PhoneBookSearchFrequentListingTag.Fields.Title)}
                End Get
            End Property


            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

    End Class
End Class
End Namespace
