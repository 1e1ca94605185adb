' Declares one list over ReportConfigurationCombined rows, scoped by
' MasterReportConfigurationGUID. It fills through Fill_CustomList rather than a GUID-skipping
' helper, so that one GUID field can be given its own options.
Imports Unique.Meta

Namespace Display
Partial Public Class Keys

    Partial Public Class BillingReportConfigurationItemCombined
        Inherits Common.Display.Interfaces.DisplayClassBase
        Partial Public Class DisplayList
            Inherits Common.Display.Interfaces.DisplayItemBase(Of Schema.ReportConfigurationCombined)

            Public Overrides ReadOnly Property DisplayKey As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                Dim customFieldList As Dictionary(Of String, CustomListFieldOptions) = New Dictionary(Of String, CustomListFieldOptions)
                ' SubReportConfigurationGUID is the only field given its own options here,
                ' NewEditable. Add raises ArgumentException if a name is added twice.
                customFieldList.Add(SchemaRef.Fn(Schema.ReportConfigurationCombined.Fields.SubReportConfigurationGUID), CustomListFieldOptions.NewEditable)
                ' Alongside the one-entry dictionary, the call passes Visibility.FalseValue,
                ' IsReadonly.Editable and True.
                Fill_CustomList(displaySchema, displayKey, Schema.BaseDisplayCustomization.Visibility.FalseValue, Schema.BaseDisplayCustomization.IsReadonly.Editable, True, customFieldList)
            End Sub
            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return SchemaRef.Fn(Schema.ReportConfigurationCombined.Fields.MasterReportConfigurationGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields As String()
                Get
                    ' The master GUID comes first, then Sort_Order. Because the parent is that
                    ' same master GUID, rows of one master come out in Sort_Order: entries with
                    ' Sort_Order 3 and 1 show as 1, then 3.
                    Return {SchemaRef.Fn(Schema.ReportConfigurationCombined.Fields.MasterReportConfigurationGUID), SchemaRef.Fn(Schema.ReportConfigurationCombined.Fields.Sort_Order)}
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
