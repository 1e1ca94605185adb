' Defines the InsertUpdate and List displays over Schema.CiscoDoNotDisturbGroup. Both pass
' IsReadonly.Editable to a base fill helper and sort only by CiscoPhoneGuid. The edit form calls
' Fill_SkipGuidWithoutRelationship and the list calls Fill_SkipGuidField. The list adds
' CiscoPhoneGuid as its parent link field.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoDoNotDisturbGroup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Edit-form definition. ParentGUIDFieldName is left at the base class value.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoDoNotDisturbGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' This view's helper differs from the one in the list's Fill, and both use the
                ' same Editable level.
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The lambda lets the compiler check CiscoPhoneGuid. Each Get allocates a new
                    ' array with one element.
                    Return ({SchemaRef.Fn(Of Schema.CiscoDoNotDisturbGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoDoNotDisturbGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The same field serves as the parent link here and as the sort key below.
                    Return SchemaRef.Fn(Of Schema.CiscoDoNotDisturbGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return ({SchemaRef.Fn(Of Schema.CiscoDoNotDisturbGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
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
