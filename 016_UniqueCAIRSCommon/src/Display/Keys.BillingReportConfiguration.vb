' Display settings for report configuration screens and usage summary project screens. Every
' nested class supplies a display key, a Fill routine, a sort order and a SkipFillSchema flag, and
' some also name a parent link field. Six Fill routines first build a dictionary of per-field
' exceptions, keyed by the name that SchemaRef.Fn or FnBase returns, and then pass it to one
' Fill_CustomList call together with the default visibility and read-only mode for every other
' field. The two remaining list screens call Fill_SkipGuidField with a single read-only mode
' instead. Header and section rows are children of a report configuration: they link through
' ReportConfigurationGUID and are ordered by Position.
Namespace Display
Partial Public Class Keys

    Partial Public Class BillingReportConfiguration
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Insert/update screen for report configuration. Every field is visible and Editable,
        ''' except System_Category.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.ReportConfigurationMain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Keys must be the exact field names produced by SchemaRef.Fn. Fields without an
                ' entry take the visibility and read-only values passed to Fill_CustomList at the
                ' end of this method.
                Dim headerFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)

                ' This uses the two-argument constructor: hidden and ForExistingRecords. The third
                ' argument that the three-argument calls elsewhere pass as True is left out.
                Dim nonEditableHeaderField As New Interfaces.DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                ' One variable is reused for every key, so each Add must run before fieldName is
                ' reassigned.
                Dim fieldName As String

                fieldName = SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.System_Category)
                ' System_Category is hidden on this screen, so it cannot be edited here.
                headerFields.Add(fieldName, nonEditableHeaderField)

                ' Defaults are visible and Editable, and dictionary entries override them per
                ' field. For example, Report_Name has no entry and stays visible and editable,
                ' while System_Category gets the hidden, ForExistingRecords options.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, headerFields)
            End Sub

            ''' <summary>
            ''' No ParentGUIDFieldName override exists in this class, so whatever DisplayItemBase
            ''' returns is used as the parent link.
            ''' </summary>
            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Sorted by GUID, unlike DisplayList, which sorts by Report_Name.
                    Return {SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.GUID)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' List screen. The GUID field is skipped, the rest are ForExistingRecords, and
        ''' SkipFillSchema is True.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.ReportConfigurationMain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' A single read-only mode is applied here, with no per-field dictionary, so no
                ' field on this list can be singled out for different settings.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            ''' <summary>
            ''' Returning an empty string leaves this list without a parent link field.
            ''' </summary>
            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.Report_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    ' This is the only class in this file that returns True here. Every other
                    ' screen in the file returns False.
                    Return True
                End Get
            End Property
        End Class
    End Class

    Partial Public Class BillingReportConfigurationHeader
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Header rows of a report configuration. ParentGUIDFieldName ties each row to its
        ''' ReportConfigurationGUID.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.BillingReportConfigurationHeaderRow)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>
            ''' The result is every field visible and Editable, except Position, which is hidden.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim headerFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' The options are hidden but IsReadonly.Editable, so Position is not shown yet is
                ' not marked read-only.
                Dim nonEditableHeaderField As New Interfaces.DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.Editable)

                ' FnBase reads BaseReportConfigurationSection.BaseFields, so header and section
                ' rows share these field names.
                Dim fieldName As String = SchemaRef.FnBase(Schema.BaseReportConfigurationSection.BaseFields.Position)
                ' Dictionary.Add throws ArgumentException if the key is already present. Only one
                ' key is added here, so that cannot happen.
                headerFields.Add(fieldName, nonEditableHeaderField)

                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, headerFields)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' This returns the same base field name as the section list, so header and
                    ' section rows of one configuration are picked out by the same GUID column.
                    Return SchemaRef.FnBase(Schema.BaseReportConfigurationSection.BaseFields.ReportConfigurationGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Rows are ordered by Position, which is hidden. The row order is the only
                    ' place the value shows on screen.
                    Return {SchemaRef.FnBase(Schema.BaseReportConfigurationSection.BaseFields.Position)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class

    Partial Public Class BillingReportConfigurationSection
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Section rows, set up exactly as the header rows: Position hidden and used for order,
        ''' with ReportConfigurationGUID as the parent link.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.BillingReportConfigurationSection)
            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            ''' <summary>
            ''' This body matches the header DisplayList's Fill line for line. A change made to one
            ''' is not picked up by the other.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim headerFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                Dim nonEditableHeaderField As New Interfaces.DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.Editable)

                Dim fieldName As String
                fieldName = SchemaRef.FnBase(Schema.BaseReportConfigurationSection.BaseFields.Position)
                headerFields.Add(fieldName, nonEditableHeaderField)

                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, headerFields)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Sections filter on ReportConfigurationGUID, like header rows, so both lists
                    ' open under the same configuration record.
                    Return SchemaRef.FnBase(Schema.BaseReportConfigurationSection.BaseFields.ReportConfigurationGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.FnBase(Schema.BaseReportConfigurationSection.BaseFields.Position)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class

    Partial Public Class BillingReportConfigurationMainCombined
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Combined insert/update screen. Report_Separation_Option and System_Category are hidden,
        ''' and every other field is visible and Editable.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.ReportConfigurationMain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' Fields default to visible and Editable. Only the two fields added below are hidden.
            ''' </summary>
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim headerFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)

                ' One options object is shared by both hidden fields. A field needing different
                ' settings needs its own instance.
                Dim nonEditableHeaderField As New Interfaces.DisplayItemBase.CustomListFieldOptions(Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.Editable)

                Dim fieldName As String

                fieldName = SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.Report_Separation_Option)
                ' Each hidden field gets its own key. If Fn returned the same name for both
                ' fields, the second Add would throw ArgumentException.
                headerFields.Add(fieldName, nonEditableHeaderField)

                fieldName = SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.System_Category)
                headerFields.Add(fieldName, nonEditableHeaderField)

                ' The arguments match BillingReportConfiguration.DisplayInsertUpdate, but that
                ' screen hides only System_Category and sorts by GUID rather than Report_Name.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, headerFields)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Empty, so this combined screen has no parent link field.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    Return {SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.Report_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Combined list. It hides the same two fields, but every field here is ForExistingRecords,
        ''' not Editable.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.ReportConfigurationMain)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                Dim headerFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                ' Both the hidden options and the default passed to Fill_CustomList use
                ' ForExistingRecords. The hidden fields therefore differ from the rest only in
                ' visibility.
                Dim nonEditableHeaderField As New Interfaces.DisplayItemBase.CustomListFieldOptions(
                    Schema.BaseDisplayCustomization.Visibility.FalseValue,
                    Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords
                )

                Dim fieldName As String

                fieldName = SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.Report_Separation_Option)
                headerFields.Add(fieldName, nonEditableHeaderField)

                fieldName = SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.System_Category)
                headerFields.Add(fieldName, nonEditableHeaderField)

                ' Compared with the combined insert/update Fill, only the read-only mode changes:
                ' ForExistingRecords in both the default and the hidden options, where that screen
                ' uses Editable.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, headerFields)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' This uses the same Report_Name ascending order as the combined insert/update
                    ' screen.
                    Return {SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.Report_Name)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class

    Partial Public Class UFSummaryProject
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Usage summary project insert/update screen. The five fields added below are Editable,
        ''' and every other field is visible and ForExistingRecords.
        ''' </summary>
        Public Class DisplayInsertUpdate
            Inherits Interfaces.DisplayItemBase(Of Schema.UFSummaryProject)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            ''' <summary>
            ''' The default is visible and ForExistingRecords, with five Editable exceptions. For
            ''' example, on an existing project Project_Name and Total_Cost can be changed, while
            ''' any field not listed here is read-only.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim customFields As New Dictionary(Of String, Interfaces.DisplayItemBase.CustomListFieldOptions)
                Dim editableField As New Interfaces.DisplayItemBase.CustomListFieldOptions(
                Schema.BaseDisplayCustomization.Visibility.TrueValue,
                Schema.BaseDisplayCustomization.IsReadonly.Editable,
                True)
                Dim viewOnlyField As New Interfaces.DisplayItemBase.CustomListFieldOptions(
                 Schema.BaseDisplayCustomization.Visibility.TrueValue,
                 Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords,
                 True)

                ' All five entries share one options instance, so changing editableField's
                ' settings affects all five fields.
                customFields.Add(SchemaRef.Fn(Schema.UFSummaryProject.Fields.Project_Name), editableField)
                customFields.Add(SchemaRef.Fn(Schema.UFSummaryProject.Fields.Bill_To_Date_Range_From), editableField)
                customFields.Add(SchemaRef.Fn(Schema.UFSummaryProject.Fields.Bill_To_Date_Range_To), editableField)
                customFields.Add(SchemaRef.Fn(Schema.UFSummaryProject.Fields.Total_Record), editableField)
                customFields.Add(SchemaRef.Fn(Schema.UFSummaryProject.Fields.Total_Cost), editableField)

                ' The defaults passed here are the same visible, ForExistingRecords pair that the
                ' dictionary does not override.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.TrueValue, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, True, customFields)
            End Sub

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' Latest Bill_To_Date_Range_To first. DisplayList uses the same order.
                    Return {SchemaRef.Fn(Schema.UFSummaryProject.Fields.Bill_To_Date_Range_To) & " DESC"}
                End Get
            End Property
            Public Overrides ReadOnly Property SkipFillSchema As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Usage summary project list with no parent link. It uses the same descending
        ''' Bill_To_Date_Range_To order as the insert/update screen.
        ''' </summary>
        Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.UFSummaryProject)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' This list passes IsReadonly.Editable, while the other list screens in these
                ' files pass ForExistingRecords.
                Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' An empty value leaves the list unscoped to any parent record.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' " DESC" is appended to the name from Fn, so the most recent
                    ' Bill_To_Date_Range_To row is listed first.
                    Return {SchemaRef.Fn(Schema.UFSummaryProject.Fields.Bill_To_Date_Range_To) & " DESC"}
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
