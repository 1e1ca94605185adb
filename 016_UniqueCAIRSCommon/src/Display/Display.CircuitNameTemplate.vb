' Defines the circuit-name template layouts: an insert/update item and a list item over
' Schema.CircuitNameTemplate. Both are filled by Fill_SkipGuidField with the Editable rule, sorted
' by the template's Circuit_Name field, and return False from SkipFillSchema. The list states an
' empty parent field, while the insert/update item leaves ParentGUIDFieldName to DisplayItemBase.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display

Partial Public Class Keys

    Partial Public Class CircuitNameTemplate
        Inherits DisplayClassBase

        ''' <summary>
        ''' Matches DisplayList below except for its InsertUpdate key and its lack of a parent-field
        ''' override.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CircuitNameTemplate)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Resolves the sort name through the base member m_schema, where most items in
                    ' these files use SchemaRef.
                    Return New String() {m_schema.Fn(Schema.CircuitNameTemplate.Fields.Circuit_Name)}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class


        ''' <summary>
        ''' Any change to the fill rule or sort here is normally mirrored in the insert/update item
        ''' above, since the two are written out separately rather than one inheriting the other.
        ''' </summary>
        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CircuitNameTemplate)

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return String.Empty
                End Get
            End Property


            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {m_schema.Fn(Schema.CircuitNameTemplate.Fields.Circuit_Name)}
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
