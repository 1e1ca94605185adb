' Defines the list display for preventive maintenance job process rows over
' PreventiveMaintenanceJobProcessMain. It fills through Fill_SkipGuidDataType with
' IsReadonly.ForExistingRecords and takes PreventiveMaintenanceJobMainGUID as its parent field. It
' orders rows by start date with the latest first, and returns True for SkipFillSchema.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil
Namespace Display
    Partial Public Class Keys
        Partial Public Class PreventiveMaintenanceJobProcess
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobProcessMain)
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
                        Return SchemaRef.Fn(Schema.PreventiveMaintenanceJobProcessMain.Fields.PreventiveMaintenanceJobMainGUID)
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The sort entry is the start-date field name with " DESC" appended. For
                        ' example, if Fn yields Start_Date, the entry becomes Start_Date DESC, a
                        ' SQL descending order that puts the latest run first. The leading space
                        ' keeps the keyword apart from the name.
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceJobProcessMain.Fields.Preventive_Maintenance_Job_Start_Date) & " DESC"}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' True here, as in the record-log list, whereas the job-scoped lists that
                        ' use Fill_SkipGuidField return False.
                        Return True
                    End Get
                End Property
            End Class
        End Class
    End Class
End Namespace
