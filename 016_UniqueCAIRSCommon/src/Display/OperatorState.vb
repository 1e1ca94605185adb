' Declares two layouts over the OperatorState table, for the InsertUpdate and List keys. Both fill
' their fields through Fill_SkipGuidField with Editable, sort by State and then GUID, and keep
' SkipFillSchema False. The two nested classes carry matching settings, so keeping the screens
' consistent means editing both.
Namespace Display
Partial Public Class Keys
    Public Class OperatorState
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.OperatorState)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Fields filled here all receive the Editable setting.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' State leads the sort, and GUID only orders rows that share a State value.
                    ' For example, two "Ohio" rows are split by GUID.
                    Return New String() {m_schema.Fn(Schema.OperatorState.Fields.State), _
                                         m_schema.Fn(Schema.OperatorState.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.OperatorState)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Same helper and Editable setting as the insert/update form.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Mirrors the form's order so both layouts list states identically.
                    Return New String() {m_schema.Fn(Schema.OperatorState.Fields.State), _
                                         m_schema.Fn(Schema.OperatorState.Fields.GUID)}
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
