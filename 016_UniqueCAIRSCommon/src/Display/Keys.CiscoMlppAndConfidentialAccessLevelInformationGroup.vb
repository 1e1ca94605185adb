' Provides the InsertUpdate and List displays for
' Schema.CiscoMlppAndConfidentialAccessLevelInformationGroup. Both call a base fill helper with
' IsReadonly.Editable and both sort on CiscoPhoneGuid. The edit form calls
' Fill_SkipGuidWithoutRelationship and the list calls Fill_SkipGuidField. Only the list overrides
' ParentGUIDFieldName, and it returns CiscoPhoneGuid.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoMlppAndConfidentialAccessLevelInformationGroup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Edit-form definition. The ParentGUIDFieldName from DisplayItemBase is kept unchanged.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoMlppAndConfidentialAccessLevelInformationGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Uses a different base helper from the list's Fill, although both pass Editable.
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' A new one-element array is returned on each Get. The lambda ties the name to
                    ' the CiscoPhoneGuid member at compile time.
                    Return ({SchemaRef.Fn(Of Schema.CiscoMlppAndConfidentialAccessLevelInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoMlppAndConfidentialAccessLevelInformationGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Shares the Editable level with the edit form, so this record has one read-only
                ' setting across both views.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent link field is the same as the sort field below, and changing one
                    ' leaves the other as it was.
                    Return SchemaRef.Fn(Of Schema.CiscoMlppAndConfidentialAccessLevelInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return ({SchemaRef.Fn(Of Schema.CiscoMlppAndConfidentialAccessLevelInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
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
