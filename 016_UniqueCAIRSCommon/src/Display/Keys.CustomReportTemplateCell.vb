' Describes the list layout for custom report template cells, which are tied to a parent template
' through CustomReportTemplateGUID. Fill passes Fill_CustomList a hidden/editable base setting
' plus a dictionary that marks fourteen cell fields visible and editable. Rows are sorted by GUID.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class CustomReportTemplateCell
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CustomReportTemplateCell)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                Dim dic As New Dictionary(Of String, CustomListFieldOptions)
                ' One options instance is shared by all fourteen entries below, so every listed
                ' field gets the same visible, editable setting. Dictionary.Add throws on a
                ' repeated field name, so each field may appear only once.
                Dim visEditable As New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                With SchemaRef
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Cell_Text), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Related_Table_Data), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Related_Field_Data), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.WorkOrderCustomFieldGUID), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Data_Aggregate_Option), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Data_Category), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Data_Position), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Special_Data_Value), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Multiply_By), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Font_Size), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Font_Bold), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Font_Italic), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Font_Underline), visEditable)
                    dic.Add(.Fn(Schema.CustomReportTemplateCell.Fields.Wrap_Text), visEditable)
                End With

                ' The base visibility passed here is FalseValue, the opposite of the dictionary
                ' entries, so the listed fields are the ones given a visible setting.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, dic)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Names the column that holds the owning template's GUID, which ties each cell
                    ' row to one custom report template.
                    Return SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.CustomReportTemplateGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Ordering by GUID gives a stable sequence, but not insertion order: rows come
                    ' back in GUID value order.
                    Return New String() {SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class
End Class
End Namespace
