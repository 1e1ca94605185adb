' Defines two display layouts over the CustomReportTemplateMain schema. DisplayInsertUpdate builds
' its field rows through Fill_CustomList, with one override for System_ID, and supplies no sort
' fields. DisplayList first sets required values and then adds exactly three rows by hand: a
' hidden GUID plus a visible name and description. It sorts by System_ID and then template name.
' Both keys leave SkipFillSchema False.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class CustomReportTemplate
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.CustomReportTemplateMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Only System_ID has its own options here: hidden, and read-only once the record
                ' exists. It is passed alongside the visible/editable values given to
                ' Fill_CustomList.
                Dim dic As New Dictionary(Of String, CustomListFieldOptions)
                With SchemaRef
                    dic.Add(.Fn(Schema.CustomReportTemplateMain.Fields.System_ID), New CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords))
                End With
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, dic)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' An empty array, so this key supplies no sort fields.
                    Return New String() {}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.CustomReportTemplateMain)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Required values are set on the display schema before any of the three field rows
                ' below are written into its DisplayTable.
                Fill__SetRequiredValues(displaySchema, displayKey)
                Dim [readOnly] = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                Dim visible = Schema.BaseDisplayCustomization.Visibility.TrueValue
                Dim hidden = Schema.BaseDisplayCustomization.Visibility.FalseValue
                Dim tblName = SchemaRef.TableName
                ' All three rows share the same target table, table name and read-only mode; only
                ' the field and its visibility differ. The GUID row is added but hidden, so it is
                ' present without being shown.
                Dim dt As DataTable = displaySchema.DisplayTable
                Fill__SingleField(dt, displayKey, SchemaRef(Schema.CustomReportTemplateMain.Fields.GUID), [readOnly], tblName, hidden)
                Fill__SingleField(dt, displayKey, SchemaRef(Schema.CustomReportTemplateMain.Fields.Report_Template_Name), [readOnly], tblName, visible)
                Fill__SingleField(dt, displayKey, SchemaRef(Schema.CustomReportTemplateMain.Fields.Description), [readOnly], tblName, visible)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' String.Empty, so this list names no parent GUID field.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Sorts by System_ID, then by template name within each System_ID.
                    Return New String() {SchemaRef.Fn(Schema.CustomReportTemplateMain.Fields.System_ID), SchemaRef.Fn(Schema.CustomReportTemplateMain.Fields.Report_Template_Name)}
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
