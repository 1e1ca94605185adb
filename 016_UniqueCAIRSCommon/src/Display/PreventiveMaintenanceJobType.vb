' Configures the insert/update and list displays for preventive maintenance job types, both typed
' on the PreventiveMaintenanceJobType table. Both fill through Fill_SkipGuidField and both sort by
' the Preventive_Maintenance_Job_Type column. They differ in the read-only flag each passes, and
' the list has an empty parent field. Both return False for SkipFillSchema.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil
Namespace Display
    Partial Public Class Keys
        Partial Public Class PreventiveMaintenanceJobType
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobType)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The form passes ForExistingRecords while the list below passes Editable, the
                    ' reverse of the PreventiveMaintenanceJob displays, where the form is
                    ' Editable.
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Same single sort column as the list, so the form and the list show types
                        ' in the same order.
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceJobType.Fields.Preventive_Maintenance_Job_Type)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobType)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The list is filled with IsReadonly.Editable, unlike this file's
                    ' insert/update form.
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty name means the type list names no parent GUID field.
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceJobType.Fields.Preventive_Maintenance_Job_Type)}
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
