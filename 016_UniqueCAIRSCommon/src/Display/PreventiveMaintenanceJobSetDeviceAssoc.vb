' Supplies insert/update and list displays for PreventiveMaintenanceJobSetDeviceAssoc link rows,
' both typed on that same table class. Both fill through Fill_SkipGuidField with
' IsReadonly.ForExistingRecords, sort by PreventiveMaintenanceJobGUID, and return False for
' SkipFillSchema. Only DisplayKey differs between them, plus the list's empty ParentGUIDFieldName.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil

Namespace Display
    Partial Public Class Keys
        Partial Public Class PreventiveMaintenanceJobSetDeviceAssoc
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobSetDeviceAssoc)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The helper and flag here are identical to the list's Fill, so a change to
                    ' how one display is filled does not carry over to the other unless made in
                    ' both.
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The job GUID is the only sort key, so links group by job, while the
                        ' order of set devices within a job is left unspecified.
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceJobSetDeviceAssoc.Fields.PreventiveMaintenanceJobGUID)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobSetDeviceAssoc)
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
                        ' An empty name means this list names no parent GUID field, even though
                        ' each row holds a job GUID.
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceJobSetDeviceAssoc.Fields.PreventiveMaintenanceJobGUID)}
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
