' Lists the import files that belong to a vendor invoice, tied to the parent through
' VendorInvoiceGUID and sorted by File_Name. Fill builds a dictionary of columns that stay
' editable. It hands that dictionary to the base Fill_CustomList together with the
' read-only-for-existing option used for the remaining columns.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys
    Partial Public Class VendorInvoiceImportFile
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorInvoiceImportFile)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property


            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' One editable options value is created and reused as the value of all three
                ' dictionary entries.
                Dim editableField As Interfaces.DisplayItemBase.CustomListFieldOptions = Interfaces.DisplayItemBase.CustomListFieldOptions.NewEditable()
                Dim fieldDictionary As New Generic.Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' The keys are the names returned by SchemaRef.Fn. Dictionary.Add throws if two of
                ' them come out equal, so each listed field must resolve to a distinct name.
                fieldDictionary.Add(SchemaRef.Fn(Schema.VendorInvoiceImportFile.Fields.File_Name), editableField)
                fieldDictionary.Add(SchemaRef.Fn(Schema.VendorInvoiceImportFile.Fields.Local_File_Path), editableField)
                fieldDictionary.Add(SchemaRef.Fn(Schema.VendorInvoiceImportFile.Fields.VendorMediaImportTemplateGUID), editableField)
                ' NewReadOnlyForExisting is the general option, and the dictionary holds the
                ' exceptions. After a record exists, only File_Name, Local_File_Path and
                ' VendorMediaImportTemplateGUID remain editable.
                Fill_CustomList(displaySchema, displayKey, Interfaces.DisplayItemBase.CustomListFieldOptions.NewReadOnlyForExisting, fieldDictionary)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Rows are tied to their vendor invoice through this column; the column is not
                    ' among the editable overrides in Fill.
                    Return SchemaRef.Fn(Schema.VendorInvoiceImportFile.Fields.VendorInvoiceGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return New String() {Me.SchemaRef.Fn(Schema.VendorInvoiceImportFile.Fields.File_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' False, so the schema fill runs for this list, unlike the read-only totals
                    ' views.
                    Return False
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
