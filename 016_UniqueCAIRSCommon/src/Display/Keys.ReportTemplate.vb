' Defines the insert/update layout for report templates. It passes Fill_CustomList a fixed list of
' two field names with visible and editable settings, and sorts by report name.
Option Explicit On

Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class ReportTemplate
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.ReportTemplate)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                Dim lst As New List(Of String)
                ' The file name and directory are the named fields. This list overload takes one
                ' visibility and one read-only value for all of them, unlike the dictionary
                ' overload used by other keys.
                lst.Add(SchemaRef(Schema.ReportTemplate.Fields.Report_File_Name, False))
                lst.Add(SchemaRef(Schema.ReportTemplate.Fields.Report_Directory, False))
                Fill_CustomList(displaySchema, displayKey, lst, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorted by report name alone, with no directory key.
                    Return New String() {SchemaRef(Schema.ReportTemplate.Fields.Report_Name, False)}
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
