' Gives Schema.CiscoDeviceInformationGroup an edit-form display with the InsertUpdate key and a
' list display with the List key. Each of them hands the Fill work to a base helper with
' IsReadonly.Editable. The edit form uses Fill_SkipGuidWithoutRelationship and the list uses
' Fill_SkipGuidField. Both sort on CiscoPhoneGuid, and the list also uses that field as its parent
' link.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoDeviceInformationGroup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Does not override ParentGUIDFieldName, so the value from DisplayItemBase applies here.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoDeviceInformationGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' This helper differs from the one the list calls further down. Keep each view on
                ' its own helper when making changes.
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Each read returns a new single-element array. The lambda over the Fields
                    ' member is checked at compile time.
                    Return ({SchemaRef.Fn(Of Schema.CiscoDeviceInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoDeviceInformationGroup)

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
                    ' The same field is used here as the parent link and below as the only sort
                    ' key.
                    Return SchemaRef.Fn(Of Schema.CiscoDeviceInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return ({SchemaRef.Fn(Of Schema.CiscoDeviceInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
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
