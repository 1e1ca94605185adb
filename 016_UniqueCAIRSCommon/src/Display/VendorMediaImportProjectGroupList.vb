' Defines two displays of the VendorMediaImportProjectGroupList view, each with a hand-written
' Fill loop. For each source field, the loop chooses a visibility and, in DisplayInsertUpdate, a
' read-only mode, then calls Fill__SingleField. The loop matches fields by comparing each field's
' NameInView with enum member names from ToString. DisplayInsertUpdate edits a single import
' group. DisplayList is a top-level list with no parent, with every field read-only for existing
' records, ordered newest year and month first.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class VendorMediaImportProjectGroupList
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorMediaImportProjectGroupList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Runs before the loop, which reads SourceSchema and DisplayTable from the same
                ' displaySchema.
                Fill__SetRequiredValues(displaySchema, displayKey)
                Const ExistingRecordIsReadonlyInInsert As Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                Dim TableOrViewName As String = displaySchema.SourceSchema.TableOrViewName
                Dim ActualDataList As DataTable = displaySchema.DisplayTable
                Dim FieldList As Unique.Utilities.DBFieldCollection = displaySchema.SourceSchema.DataFields

                Dim Vis As Schema.BaseDisplayCustomization.Visibility
                Dim IsReadonly As Schema.BaseDisplayCustomization.IsReadonly

                Dim RDSchema As New Schema.VendorMediaImportProjectFileRawDataRow
                Dim nColRowData As String = RDSchema.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Row_Data)

                ' Each source field gets one Fill__SingleField call, and both Vis and IsReadonly
                ' are set in every branch.
                For Each FieldDef As Unique.Utilities.DBField In FieldList
                    ' A field matches only if its NameInView equals the enum member's name
                    ' exactly, because ToString yields that name.
                    Select Case FieldDef.NameInView
                        ' Any of the three names matches this Case. GUID, Disabled and
                        ' Template_Name are hidden in the edit display.
                        Case "GUID",
                             Schema.View.VendorMediaImportProjectGroupList.Fields.Disabled.ToString,
                             Schema.View.VendorMediaImportProjectGroupList.Fields.Template_Name.ToString
                            Vis = BaseDisplayCustomization.Visibility.FalseValue
                            IsReadonly = BaseDisplayCustomization.IsReadonly.ForExistingRecords
                        ' Import_Name, ExchangeGUID and Default_Install_Date are the only fields
                        ' that stay editable after the group exists.
                        Case Schema.View.VendorMediaImportProjectGroupList.Fields.Import_Name.ToString,
                             Schema.View.VendorMediaImportProjectGroupList.Fields.ExchangeGUID.ToString,
                             Schema.View.VendorMediaImportProjectGroupList.Fields.Default_Install_Date.ToString
                            Vis = BaseDisplayCustomization.Visibility.TrueValue
                            IsReadonly = BaseDisplayCustomization.IsReadonly.Editable
                        ' For example, Fiscal_Year falls here and is visible but read-only for
                        ' existing records.
                        Case Else
                            Vis = BaseDisplayCustomization.Visibility.TrueValue
                            IsReadonly = ExistingRecordIsReadonlyInInsert
                    End Select

                    Fill__SingleField(ActualDataList, displayKey, FieldDef, IsReadonly, TableOrViewName, Vis)
                Next
                ' Copied after the loop so displaySchema carries this class's False value.
                displaySchema.SkipFillSchema = Me.SkipFillSchema
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Import_Name is the only sort key for the edit display.
                    Return New String() {m_schema.Fn(Schema.View.VendorMediaImportProjectGroupList.Fields.Import_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.View.VendorMediaImportProjectGroupList)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>Display the Key</summary>
            ''' <param name="displaySchema">~</param>
            ''' <param name="displayKey">~</param>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Runs before the loop, which reads SourceSchema and DisplayTable from the same
                ' displaySchema.
                Fill__SetRequiredValues(displaySchema, displayKey)
                Const ExistingRecordIsReadonlyInInsert As Schema.BaseDisplayCustomization.IsReadonly = Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords

                Dim TableOrViewName As String = displaySchema.SourceSchema.TableOrViewName
                Dim ActualDataList As DataTable = displaySchema.DisplayTable
                Dim FieldList As Unique.Utilities.DBFieldCollection = displaySchema.SourceSchema.DataFields

                Dim Vis As Schema.BaseDisplayCustomization.Visibility

                Dim RDSchema As New Schema.VendorMediaImportProjectFileRawDataRow
                Dim nColRowData As String = RDSchema.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Row_Data)

                For Each FieldDef As Unique.Utilities.DBField In FieldList
                    ' Only visibility varies per field here; every field receives
                    ' ExistingRecordIsReadonlyInInsert as its read-only mode.
                    Select Case FieldDef.NameInView
                        ' The list hides GUID, Disabled, ProjectGUID and TemplateGUID but shows
                        ' Template_Name, which the edit display hides. The first matching Case
                        ' wins.
                        Case "GUID",
                             Schema.View.VendorMediaImportProjectGroupList.Fields.Disabled.ToString,
                             Schema.View.VendorMediaImportProjectGroupList.Fields.ProjectGUID.ToString,
                             Schema.View.VendorMediaImportProjectGroupList.Fields.TemplateGUID.ToString
                            Vis = BaseDisplayCustomization.Visibility.FalseValue
                        Case Else
                            Vis = BaseDisplayCustomization.Visibility.TrueValue
                    End Select

                    ' A single read-only mode for all fields, so nothing in the list is editable
                    ' once a record exists.
                    Fill__SingleField(ActualDataList, displayKey, FieldDef, ExistingRecordIsReadonlyInInsert, TableOrViewName, Vis)
                Next
                ' Copied after the loop so displaySchema carries this class's False value.
                displaySchema.SkipFillSchema = Me.SkipFillSchema
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' An empty string: the group list is not filtered by a parent record.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by Fiscal_Year descending, then Month descending, then Import_Name
                    ' ascending. For example, a group in year 2 month 1 comes before one in year 1
                    ' month 12, and groups in the same month are ordered by name.
                    Return New String() {
                        m_schema.Fn(Schema.View.VendorMediaImportProjectGroupList.Fields.Fiscal_Year) & " DESC",
                        m_schema.Fn(Schema.View.VendorMediaImportProjectGroupList.Fields.Month) & " DESC",
                        m_schema.Fn(Schema.View.VendorMediaImportProjectGroupList.Fields.Import_Name)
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
