' Defines a list over the PreventiveMaintenanceJobAS5300 view. Rows are filled by
' Fill_SkipGuidField and become read-only for existing records. They are tied to a preventive
' maintenance job through PreventiveMaintenanceJobGUID and sorted by directory number, and
' SkipFillSchema returns True.
Option Explicit On

Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class PreventiveMaintenanceJobAS5300
        Inherits DisplayClassBase

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobAS5300)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' The GUID-skipping fill is the only layout step, with no per-field overrides;
                ' fields are read-only once the record exists.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobAS5300.Fields.PreventiveMaintenanceJobGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobAS5300.Fields.Directory_Number)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    ' True here, unlike table-based keys such as SecurityMonitor, whose
                    ' SkipFillSchema is False.
                    Return True
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
