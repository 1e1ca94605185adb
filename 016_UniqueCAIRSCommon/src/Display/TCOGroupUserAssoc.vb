' Defines the insert/update form and the list for TCOGroupUserAssoc rows. Both pass the schema to
' the inherited Fill_SkipGuidField helper with the ForExistingRecords mode, sort by TCOGUID and
' leave SkipFillSchema False. The list names no parent GUID field. Apart from the key and that
' empty parent name, the two types carry the same settings.
Namespace Display
Partial Public Class Keys

#Region "TCO Supervisng Manager Supvervisor Assoc"

    Partial Public Class TCOGroupUserAssoc
        Inherits Interfaces.DisplayClassBase


        ' InsertUpdate
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.TCOGroupUserAssoc)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' ForExistingRecords, not Editable, is handed to the helper for the form.
                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' TCOGUID is the sort field on both screens, so rows cluster by that GUID
                    ' value.
                    Return New String() {Schema.TCOGroupUserAssoc.Fields.TCOGUID.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ' List
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.TCOGroupUserAssoc)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                     ByVal displayKey As String)

                ' Identical to the form's call; only the displayKey passed through distinguishes
                ' the two.
                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Empty, so no parent GUID field is named even though TCOGUID is the sort
                    ' field.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Keep in step with the form's OrderByFields, which returns the same single
                    ' field.
                    Return New String() {Schema.TCOGroupUserAssoc.Fields.TCOGUID.Fn}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

    End Class

#End Region

End Class
End Namespace
