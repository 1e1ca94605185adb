' Gives Schema.CiscoProtocolSpecificInformationGroup an edit display with the InsertUpdate key and
' a list display with the List key. Each calls a base fill helper with IsReadonly.Editable and
' sorts on CiscoPhoneGuid. The edit form uses Fill_SkipGuidWithoutRelationship and the list uses
' Fill_SkipGuidField. The list uses CiscoPhoneGuid as its parent link field as well.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoProtocolSpecificInformationGroup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Edit-form definition. It does not override ParentGUIDFieldName, so the DisplayItemBase
        ''' value stays.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoProtocolSpecificInformationGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The helper used here differs from the list's, and both pass Editable.
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Each read creates a new single-element array. A rename of CiscoPhoneGuid
                    ' fails the build through the lambda.
                    Return ({SchemaRef.Fn(Of Schema.CiscoProtocolSpecificInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoProtocolSpecificInformationGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Shares the Editable level with the edit form above.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The sort field below names the same member as this parent link.
                    Return SchemaRef.Fn(Of Schema.CiscoProtocolSpecificInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return ({SchemaRef.Fn(Of Schema.CiscoProtocolSpecificInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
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
