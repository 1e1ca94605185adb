' Defines the list display for PreventiveMaintenanceJobProcessRecordLog rows. It fills through
' Fill_SkipGuidDataType with IsReadonly.ForExistingRecords and names
' PreventiveMaintenanceJobMainGUID as its parent field. It sorts newest entries first by
' Creation_Date_and_Time and returns True for SkipFillSchema.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil
Namespace Display
    Partial Public Class Keys
        Partial Public Class PreventiveMaintenanceJobRecordLog
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobProcessRecordLog)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidDataType(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' The parent is the job main record, not a process run, even though the
                        ' schema class is named for process record logs.
                        Return SchemaRef.Fn(Schema.PreventiveMaintenanceJobProcessRecordLog.Fields.PreventiveMaintenanceJobMainGUID)
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The " DESC" suffix is joined to the field name, so a name Created
                        ' becomes Created DESC, and the newest log lines come first. Without the
                        ' space, the keyword would fuse with the column name.
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceJobProcessRecordLog.Fields.Creation_Date_and_Time) & " DESC"}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class
    End Class
End Namespace
