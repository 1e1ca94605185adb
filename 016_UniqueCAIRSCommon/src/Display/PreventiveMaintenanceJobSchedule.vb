' Defines the list display for preventive maintenance job schedules. It fills through
' Fill_SkipGuidField with IsReadonly.Editable and takes PreventiveMaintenanceJobMainGUID as its
' parent field. It sorts by Initial_Start_Date and returns False for SkipFillSchema.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil
Namespace Display
    Partial Public Class Keys
        Partial Public Class PreventiveMaintenanceJobSchedule
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobSchedule)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Editable, the same flag the e-mail list uses, and unlike the
                    ' ForExistingRecords flag passed by the association lists.
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Each schedule row carries the job main GUID, and this property names
                        ' that column as the list's parent field.
                        Return SchemaRef.Fn(Schema.PreventiveMaintenanceJobSchedule.Fields.PreventiveMaintenanceJobMainGUID)
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' No " DESC" is appended, unlike the process and log lists, so schedules
                        ' run from the earliest initial start date to the latest.
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceJobSchedule.Fields.Initial_Start_Date)}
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
