' Declares two layouts over the OperatorCountry table, one for the InsertUpdate key and one for
' the List key. They are identical in behaviour: each fills its fields through Fill_SkipGuidField
' with Editable, sorts by Country and then GUID, and leaves SkipFillSchema False. A change meant
' for both screens has to be made in both nested classes.
Namespace Display
Partial Public Class Keys
    Public Class OperatorCountry
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.OperatorCountry)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable is the read-only setting given to every field this helper fills.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Country is the main sort key, and GUID only separates rows with the same
                    ' Country. For example, two rows both holding "Canada" are ordered by their
                    ' GUIDs.
                    Return New String() {m_schema.Fn(Schema.OperatorCountry.Fields.Country), _
                                         m_schema.Fn(Schema.OperatorCountry.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.OperatorCountry)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' This is the same call as in the insert/update layout, so the list and the form
                ' share their field settings.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' This matches the insert/update order, so both layouts sort countries the
                    ' same way.
                    Return New String() {m_schema.Fn(Schema.OperatorCountry.Fields.Country), _
                                         m_schema.Fn(Schema.OperatorCountry.Fields.GUID)}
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
