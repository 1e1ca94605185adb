' One list display, keyed List, over the Schema.View.CiscoExtensionMobilityLoginInformation view.
' It fills through Fill_SkipGuidField with IsReadonly.ForExistingRecords. It uses
' SetCiscoPhoneGuid both to link to the parent and to sort.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoExtensionMobilityLoginInformationBySet
        Inherits Interfaces.DisplayClassBase

#Region "List"
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.CiscoExtensionMobilityLoginInformation)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' This is the only display for this key, and there is no insert or update form.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The set-side GUID is used here, whereas the ByProfile key over the same view
                    ' uses ProfileCiscoPhoneGuid.
                    Return SchemaRef.Fn(Of Schema.View.CiscoExtensionMobilityLoginInformation.Fields)(Function(fld) fld.SetCiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The sort key equals the parent link field, and each Get returns a new array.
                    Return ({SchemaRef.Fn(Of Schema.View.CiscoExtensionMobilityLoginInformation.Fields)(Function(fld) fld.SetCiscoPhoneGuid)})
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
