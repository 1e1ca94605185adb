' Declares the two displays for Schema.CiscoDeviceProfileInformationGroup: InsertUpdate for
' editing and List for the grid. Both call a base fill helper with IsReadonly.Editable and sort
' only by CiscoPhoneGuid. The edit form goes through Fill_SkipGuidWithoutRelationship and the list
' goes through Fill_SkipGuidField. Only the list overrides ParentGUIDFieldName, and it returns
' CiscoPhoneGuid.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoDeviceProfileInformationGroup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Edit-form definition. It keeps the base ParentGUIDFieldName because it does not override
        ''' it.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoDeviceProfileInformationGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Uses a different helper from the list's Fill, although it passes the same
                ' Editable level.
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' A new one-element array is created on every Get. A rename of CiscoPhoneGuid
                    ' is caught by the compiler through the lambda.
                    Return ({SchemaRef.Fn(Of Schema.CiscoDeviceProfileInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoDeviceProfileInformationGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Has the same Editable level as the edit form, so both views share one read-only
                ' setting.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent link field matches the sort field below. Both must name a member
                    ' of the Fields type.
                    Return SchemaRef.Fn(Of Schema.CiscoDeviceProfileInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return ({SchemaRef.Fn(Of Schema.CiscoDeviceProfileInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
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
