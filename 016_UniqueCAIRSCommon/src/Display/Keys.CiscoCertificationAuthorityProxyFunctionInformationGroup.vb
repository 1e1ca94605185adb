' Supplies two display definitions over the
' Schema.CiscoCertificationAuthorityProxyFunctionInformationGroup record: one returns the
' InsertUpdate key for the edit form and one returns the List key for the grid. Both pass
' IsReadonly.Editable to a base-class fill helper and both sort on CiscoPhoneGuid. They differ in
' which helper they call, and only the list sets a parent link field, which is the same
' CiscoPhoneGuid.
Namespace Display
Partial Public Class Keys
    Partial Public Class CiscoCertificationAuthorityProxyFunctionInformationGroup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Edit-form definition. It does not override ParentGUIDFieldName, so it keeps the value
        ''' DisplayItemBase gives.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoCertificationAuthorityProxyFunctionInformationGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Calls Fill_SkipGuidWithoutRelationship, while the list below calls
                ' Fill_SkipGuidField, so the two views of this record go through different base
                ' helpers.
                Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Each Get builds a new one-element array. The field is chosen by a lambda
                    ' over the Fields type, so the compiler checks the CiscoPhoneGuid member and a
                    ' rename breaks the build instead of leaving a stale name.
                    Return ({SchemaRef.Fn(Of Schema.CiscoCertificationAuthorityProxyFunctionInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.CiscoCertificationAuthorityProxyFunctionInformationGroup)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Uses the same Editable level as the edit form, so the read-only setting does not
                ' differ between the two views here.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' CiscoPhoneGuid is both the parent link field and the only sort key below, so
                    ' changing one without the other splits them.
                    Return SchemaRef.Fn(Of Schema.CiscoCertificationAuthorityProxyFunctionInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return ({SchemaRef.Fn(Of Schema.CiscoCertificationAuthorityProxyFunctionInformationGroup.Fields)(Function(fld) fld.CiscoPhoneGuid)})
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
