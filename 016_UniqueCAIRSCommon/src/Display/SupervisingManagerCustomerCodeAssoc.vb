' Defines the list screen for SupervisingManagerCustomerCodeAssoc rows: the inherited
' Fill_SkipGuidField helper with the Editable mode, no insert/update type, and SkipFillSchema
' False. It is the list in this group that names a parent GUID field, and it sorts by that same
' field.
Namespace Display
Partial Public Class Keys

#Region "TARIFF - Supervisng Manager Supvervisor Assoc"

    Partial Public Class SupervisingManagerCustomerCodeAssoc
        Inherits Interfaces.DisplayClassBase


        ' List
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.SupervisingManagerCustomerCodeAssoc)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            ' Filling Display Schema and Optional Customization Information
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData,
                                             ByVal displayKey As String)

                Fill_SkipGuidField(displaySchema,
                                   displayKey,
                                   Schema.BaseDisplayCustomization.IsReadonly.Editable)

            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' The other list types here return String.Empty; this one returns
                    ' SupervisingManagerGUID.
                    Return Schema.SupervisingManagerCustomerCodeAssoc.Fields.SupervisingManagerGUID.Fn
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorting on the parent field puts rows that share a SupervisingManagerGUID
                    ' next to each other.
                    Return New String() {Schema.SupervisingManagerCustomerCodeAssoc.Fields.SupervisingManagerGUID.Fn}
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
