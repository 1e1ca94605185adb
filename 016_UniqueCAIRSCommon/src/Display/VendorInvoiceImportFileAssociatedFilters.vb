' Lists the filters attached to one vendor invoice import file, tied to that file through
' VendorInvoiceImportFileGUID and sorted by FilterType. Fill marks three columns editable in a
' dictionary. It hands that dictionary to the base Fill_CustomList together with the
' read-only-for-existing option for the remaining columns.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys
    Partial Public Class VendorInvoiceImportFileAssociatedFilters
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorInvoiceImportFileAssociatedFilters)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property


            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' One editable options value is shared by all three entries in the dictionary.
                Dim editableField As Interfaces.DisplayItemBase.CustomListFieldOptions = Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable()
                Dim fieldDictionary As New Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' The parent link column is itself listed as editable, so a filter's owning file
                ' can be changed after the record exists. Dictionary.Add throws if two resolved
                ' names collide.
                fieldDictionary.Add(SchemaRef.Fn(Schema.VendorInvoiceImportFileAssociatedFilters.Fields.VendorInvoiceImportFileGUID), editableField)
                fieldDictionary.Add(SchemaRef.Fn(Schema.VendorInvoiceImportFileAssociatedFilters.Fields.FilterType), editableField)
                fieldDictionary.Add(SchemaRef.Fn(Schema.VendorInvoiceImportFileAssociatedFilters.Fields.AssociatedGUID), editableField)
                ' Every column not named above falls under NewReadOnlyForExisting.
                Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting, fieldDictionary)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' This is the same column made editable in Fill, so ParentGUIDFieldName and
                    ' the editable overrides both refer to it.
                    Return SchemaRef.Fn(Schema.VendorInvoiceImportFileAssociatedFilters.Fields.VendorInvoiceImportFileGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorting on FilterType groups the filters of each type together; rows with
                    ' equal types have no further sort key.
                    Return New String() {Me.SchemaRef.Fn(Schema.VendorInvoiceImportFileAssociatedFilters.Fields.FilterType)}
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
