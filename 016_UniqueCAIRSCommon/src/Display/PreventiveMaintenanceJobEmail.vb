' Gives the list display for e-mail rows of a preventive maintenance job. It fills via
' Fill_SkipGuidField with IsReadonly.Editable, names PreventiveMaintenanceJobMainGUID as its
' parent GUID field, sorts by Email_Address, and returns False for SkipFillSchema.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil
Namespace Display
    Partial Public Class Keys
        Partial Public Class PreventiveMaintenanceJobEmail
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceJobEmail)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' This uses Editable rather than the ForExistingRecords flag the association
                    ' lists pass, and no separate insert/update class is declared for this table.
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Unlike the association lists, this returns a real field name, the job
                        ' main GUID column carried by each e-mail row.
                        Return SchemaRef.Fn(Schema.PreventiveMaintenanceJobEmail.Fields.PreventiveMaintenanceJobMainGUID)
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceJobEmail.Fields.Email_Address)}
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
