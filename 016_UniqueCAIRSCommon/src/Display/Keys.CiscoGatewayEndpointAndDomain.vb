' A single list display, keyed List, over the Schema.View.CiscoGatewayEndpointAndDomain view. It
' calls Fill_SkipGuidField with IsReadonly.ForExistingRecords. It takes CiscoPhoneGuid as both its
' parent link field and its only sort field.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoGatewayEndpointAndDomain
        Inherits Interfaces.DisplayClassBase

#Region "List"
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CiscoGatewayEndpointAndDomain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' There is no edit form for this key, so only this list is filled.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The parent link is chosen through a lambda, so the compiler checks that the
                    ' CiscoPhoneGuid member exists on the view's Fields.
                    Return SchemaRef.Fn(Of Schema.View.CiscoGatewayEndpointAndDomain.Fields)(Function(fld) fld.CiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts on the same field as the parent link and allocates a new array on
                    ' every read.
                    Return ({SchemaRef.Fn(Of Schema.View.CiscoGatewayEndpointAndDomain.Fields)(Function(fld) fld.CiscoPhoneGuid)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region


    End Class
End Class
End Namespace
