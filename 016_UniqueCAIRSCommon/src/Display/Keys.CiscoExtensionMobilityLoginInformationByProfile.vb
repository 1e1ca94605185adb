' A single list display, keyed List, over the Schema.View.CiscoExtensionMobilityLoginInformation
' view. It calls Fill_SkipGuidField with IsReadonly.ForExistingRecords. It uses
' ProfileCiscoPhoneGuid both as its parent link field and as its only sort key.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoExtensionMobilityLoginInformationByProfile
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
                ' Has no edit-form counterpart, so this is the only fill path for this key.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The profile-side GUID is used here, while the BySet key over the same view
                    ' uses SetCiscoPhoneGuid.
                    Return SchemaRef.Fn(Of Schema.View.CiscoExtensionMobilityLoginInformation.Fields)(Function(fld) fld.ProfileCiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorts on the same field as the parent link, with a new one-element array on
                    ' each read.
                    Return ({SchemaRef.Fn(Of Schema.View.CiscoExtensionMobilityLoginInformation.Fields)(Function(fld) fld.ProfileCiscoPhoneGuid)})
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
