' Defines the InsertUpdate and List displays for
' Schema.CiscoProductSpecificConfigurationLayoutGroup. Both pass IsReadonly.Editable to a base
' fill helper and sort only by CiscoPhoneGuid. The edit form goes through
' Fill_SkipGuidWithoutRelationship and the list goes through Fill_SkipGuidField. The list also
' returns CiscoPhoneGuid as its parent link field.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoProductSpecificConfigurationLayoutGroup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Edit-form definition. Without its own ParentGUIDFieldName override, it uses the base
        ''' class value.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoProductSpecificConfigurationLayoutGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The helper here is not the same as the one the list below calls. The Editable
                ' level is shared.
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The compiler checks the selected member through the lambda. Every Get
                    ' returns a new one-element array.
                    Return ({SchemaRef.Fn(Of Schema.CiscoProductSpecificConfigurationLayoutGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoProductSpecificConfigurationLayoutGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Has the same read-only level as the edit form.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' This field is both the parent link and the single sort key.
                    Return SchemaRef.Fn(Of Schema.CiscoProductSpecificConfigurationLayoutGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return ({SchemaRef.Fn(Of Schema.CiscoProductSpecificConfigurationLayoutGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class
End Class
End Namespace
