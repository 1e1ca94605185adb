' Configures the insert/update and list displays for preventive maintenance jobs. The form is over
' PreventiveMaintenanceJobMain and the list is over the PreventiveMaintenanceJobList view. The
' form is filled with IsReadonly.Editable and sorted by GUID. The list is filled with
' IsReadonly.ForExistingRecords, sorted by job name, and has no parent field. Of the two, only the
' list returns True for SkipFillSchema.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil
Namespace Display
    Partial Public Class Keys
        Partial Public Class PreventiveMaintenanceJob
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobMain)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Unlike the list below, this form passes IsReadonly.Editable to the base fill
                    ' rather than IsReadonly.ForExistingRecords.
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Ordering by GUID sorts by identifier rather than by any readable value,
                        ' while the list below sorts by name.
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceJobMain.Fields.GUID)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.View.PreventiveMaintenanceJobList)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty name means this list names no parent GUID field.
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The name column is taken from the view's field set, to match the view
                        ' type this list is declared on.
                        Return New String() {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobList.Fields.Preventive_Maintenance_Job_Name)}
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
