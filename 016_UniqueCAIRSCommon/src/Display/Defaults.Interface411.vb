' Describes how the Interface411 column-mapping list is shown. Fill points the display schema at
' this class's table schema and adds five of its fields to the display table, each with its own
' read-only and visibility setting. It then names the display table after the source table. Rows
' sort by Sort_Index, and the list declares no parent link column.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Namespace Display
Partial Public Class Keys

    Partial Public Class Interface411ColumnMapping
        Inherits DisplayClassBase
        Partial Public Class DisplayList
            Inherits DisplayItemBase(Of CAIRS.Common.Schema.Interface411_ColumnMapping)
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                displaySchema.SourceSchema = SchemaRef
                With SchemaRef.DBFields
                    ' The two GUID columns are hidden and read-only only for existing records. The
                    ' three fields after them are visible and always editable, and their order
                    ' here is the order in which they reach the display table.
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.DBFieldItem(Schema.Interface411_ColumnMapping.Fields.GUID), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.TableName, DisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.DBFieldItem(Schema.Interface411_ColumnMapping.Fields.Interface411GUID), DisplayCustomization.IsReadonly.ForExistingRecords, SchemaRef.TableName, DisplayCustomization.Visibility.FalseValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.DBFieldItem(Schema.Interface411_ColumnMapping.Fields.Sort_Index), DisplayCustomization.IsReadonly.Editable, SchemaRef.TableName, DisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.DBFieldItem(Schema.Interface411_ColumnMapping.Fields.Table_Name), DisplayCustomization.IsReadonly.Editable, SchemaRef.TableName, DisplayCustomization.Visibility.TrueValue)
                    Fill__SingleField(displaySchema.DisplayTable, displayKey, SchemaRef.DBFieldItem(Schema.Interface411_ColumnMapping.Fields.Field_Name), DisplayCustomization.IsReadonly.Editable, SchemaRef.TableName, DisplayCustomization.Visibility.TrueValue)
                End With
                ' The table name is taken from the table schema, not from any view.
                displaySchema.DisplayTable.TableName = SchemaRef.TableName
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' An empty name means this list declares no column linking its rows to a
                    ' parent record.
                    Return String.Empty
                End Get
            End Property
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sort_Index is passed with no direction suffix, unlike the other lists in
                    ' this folder, which append " DESC".
                    Return {m_schema.Fn(CAIRS.Common.Schema.Interface411_ColumnMapping.Fields.Sort_Index)}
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
