' Defines the InsertUpdate layout for phone book search criteria over the PhoneBookSearchCriteria
' table. Fields are filled Editable through Fill_SkipGuidField, and rows sort by Telephone_Number.
' GetAutoFillFields returns an auto-fill map in which Publish_Listing is set to FillOption.Never.
Namespace Display
Partial Public Class Keys
    Public Class PhoneBookSearchCriteria
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.PhoneBookSearchCriteria)
            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Telephone_Number is the only sort key, with no GUID tie-break.
                    Return New String() {m_schema.Fn(Schema.PhoneBookSearchCriteria.Fields.Telephone_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides Function GetAutoFillFields() As System.Collections.Generic.Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
                ' Publish_Listing is entered first, and AutoFillFields_AddMissingFields then
                ' receives the same dictionary, which is what callers get back. Dictionary.Add
                ' throws on a duplicate, so Publish_Listing may be added only once here.
                Dim dicAutoFill As New Generic.Dictionary(Of String, Interfaces.DisplayItemBase.AutoFillField)
                dicAutoFill.Add(m_schema.Fn(Schema.PhoneBookSearchCriteria.Fields.Publish_Listing), New Interfaces.DisplayItemBase.AutoFillField(Interfaces.DisplayItemBase.AutoFillField.FillOption.Never, False))
                AutoFillFields_AddMissingFields(dicAutoFill)
                Return dicAutoFill
            End Function
        End Class


    End Class
End Class
End Namespace
