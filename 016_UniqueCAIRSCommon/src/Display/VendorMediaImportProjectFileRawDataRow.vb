' Defines how the raw data rows of a vendor media import project file are shown. Both classes
' override Fill with their own loop instead of a base helper. For each field of the source schema,
' the loop picks a visibility and a read-only mode and passes them to Fill__SingleField, then
' copies SkipFillSchema onto displaySchema. In both displays, Row_Data is the only column kept
' visible and editable for existing records. DisplayInsertUpdate picks a field's settings by its
' name, while DisplayList picks them by data type.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class VendorMediaImportProjectFileRawDataRow
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProjectFileRawDataRow)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Runs before the loop, which then reads SourceSchema and DisplayTable from the
                ' same displaySchema.
                Fill__SetRequiredValues(displaySchema, displayKey)
                ' A local name for ForExistingRecords, used for the parent column and for every
                ' column not matched by name.
                Const ExistingRecordIsReadonlyInInsert As Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                Dim TableOrViewName As String = displaySchema.SourceSchema.TableOrViewName
                Dim ActualDataList As DataTable = displaySchema.DisplayTable
                Dim FieldList As Unique.Utilities.DBFieldCollection = displaySchema.SourceSchema.DataFields

                Dim Vis As Schema.BaseDisplayCustomization.Visibility
                Dim IsReadonly As Schema.BaseDisplayCustomization.IsReadonly

                ' A fresh schema instance, needed only to resolve the Row_Data column name through
                ' Fn.
                Dim RDSchema As New Schema.VendorMediaImportProjectFileRawDataRow
                Dim nColRowData As String = RDSchema.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Row_Data)

                ' Each field of the source schema gets exactly one Fill__SingleField call. Vis and
                ' IsReadonly are assigned in every branch, so no value carries over from the
                ' previous field.
                For Each FieldDef As Unique.Utilities.DBField In FieldList
                    ' Cases are tested top to bottom and the first match wins. For example, a
                    ' field named "GUID" is hidden even if ParentGUIDFieldName or the Row_Data
                    ' name also equals "GUID".
                    Select Case FieldDef.NameInView
                        Case "GUID"
                            Vis = BaseDisplayCustomization.Visibility.FalseValue
                            IsReadonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' A value computed at run time as a Case: the parent column's visibility
                        ' follows ShowParentGUIDField, converted by FillVisibleBooleanToEnum.
                        Case Me.ParentGUIDFieldName
                            Vis = FillVisibleBooleanToEnum(Me.ShowParentGUIDField)
                            IsReadonly = ExistingRecordIsReadonlyInInsert
                        Case "VersionStamp"
                            Vis = BaseDisplayCustomization.Visibility.FalseValue
                            IsReadonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' nColRowData is compared by name, so Row_Data is the one column left
                        ' editable for existing records.
                        Case nColRowData
                            Vis = BaseDisplayCustomization.Visibility.TrueValue
                            IsReadonly = BaseDisplayCustomization.IsReadonly.Editable
                        ' For example, Row_Number falls here and is visible but read-only once the
                        ' record exists.
                        Case Else
                            Vis = BaseDisplayCustomization.Visibility.TrueValue
                            IsReadonly = ExistingRecordIsReadonlyInInsert
                    End Select

                    Fill__SingleField(ActualDataList, displayKey, FieldDef, IsReadonly, TableOrViewName, Vis)
                Next
                ' Copied after the loop, so displaySchema carries this class's False value.
                displaySchema.SkipFillSchema = Me.SkipFillSchema
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Rows are grouped by their parent file and then follow Row_Number, so one
                    ' file's rows appear in file order.
                    Return New String() {
                        m_schema.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportProjectFileGUID),
                        m_schema.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Row_Number)
                    }
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProjectFileRawDataRow)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Declared before Fill__SetRequiredValues here, the reverse of the order in
                ' DisplayInsertUpdate.
                Const ExistingRecordIsReadonlyInInsert As Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                Fill__SetRequiredValues(displaySchema, displayKey)

                Dim TableOrViewName As String = displaySchema.SourceSchema.TableOrViewName
                Dim ActualDataList As DataTable = displaySchema.DisplayTable
                Dim FieldList As Unique.Utilities.DBFieldCollection = displaySchema.SourceSchema.DataFields

                Dim Vis As Schema.BaseDisplayCustomization.Visibility
                Dim IsReadonly As Schema.BaseDisplayCustomization.IsReadonly

                Dim RDSchema As New Schema.VendorMediaImportProjectFileRawDataRow
                Dim nColRowData As String = RDSchema.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Row_Data)

                ' Each field gets exactly one Fill__SingleField call, with settings chosen by type
                ' first and then by name.
                For Each FieldDef As Unique.Utilities.DBField In FieldList
                    ' GetType(Guid) is compared by type identity, so a field typed Nullable(Of
                    ' Guid) does not match and falls through to the name checks. Because this test
                    ' runs first, any Guid-typed field is hidden, including the parent link
                    ' column.
                    If FieldDef.DataType Is GetType(Guid) Then
                        Vis = BaseDisplayCustomization.Visibility.FalseValue
                        IsReadonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    ElseIf FieldDef.NameInView = nColRowData Then
                        Vis = BaseDisplayCustomization.Visibility.TrueValue
                        IsReadonly = BaseDisplayCustomization.IsReadonly.Editable
                    Else
                        Vis = BaseDisplayCustomization.Visibility.TrueValue
                        ' All other fields are visible and locked once the record exists.
                        IsReadonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                    End If

                    Fill__SingleField(ActualDataList, displayKey, FieldDef, IsReadonly, TableOrViewName, Vis)
                Next
                ' Copied after the loop, so displaySchema carries this class's False value.
                displaySchema.SkipFillSchema = Me.SkipFillSchema
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' The list is filtered to one project file through this column, which the Fill
                    ' loop hides when it is Guid-typed.
                    Return SchemaRef.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportProjectFileGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Same ordering as DisplayInsertUpdate: by parent file, then by Row_Number.
                    Return New String() {
                        m_schema.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportProjectFileGUID),
                        m_schema.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Row_Number)
                    }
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
