' Supplies the insert/update display layout for billing report templates. It is a DisplayItemBase
' over the BillingReportTemplate schema. Its Fill hands Fill_CustomList a single per-field option
' set, and rows sort by report directory and then report name.
Option Explicit On

Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class BillingReportTemplate
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.BillingReportTemplate)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Only the billed-history additional field gets its own options: hidden yet
                ' editable, with the same trailing True flag as the call below. These are set
                ' against the visible/editable values passed to Fill_CustomList with the
                ' dictionary.
                Dim dic As New Dictionary(Of String, CustomListFieldOptions)
                dic.Add(
                    SchemaRef.FnAdditional(Schema.BillingReportTemplate.AdditionalFields.BilledHistoryGUID),
                    New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True))
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, dic)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts by directory first, then by name within each directory; both field
                    ' names come from the ReportTemplate schema.
                    Return New String() {SchemaRef(Schema.ReportTemplate.Fields.Report_Directory, False), SchemaRef(Schema.ReportTemplate.Fields.Report_Name, False)}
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
