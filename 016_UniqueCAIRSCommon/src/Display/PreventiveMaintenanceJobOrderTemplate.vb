' Defines the list display for preventive maintenance order templates. It is nested under the
' PreventiveMaintenanceJobOrderTemplate key class but typed on the
' PreventiveMaintenanceOrderTemplate schema class. It fills through
' Fill_SkipGuidWithoutRelationship with IsReadonly.Editable and uses
' PreventiveMaintenanceJobMainGUID as its parent field. It sorts by GUID and returns False for
' SkipFillSchema.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil
Namespace Display
    Partial Public Class Keys
        Partial Public Class PreventiveMaintenanceJobOrderTemplate
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.PreventiveMaintenanceOrderTemplate)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' This is the only display in this set filled with
                    ' Fill_SkipGuidWithoutRelationship instead of Fill_SkipGuidField or
                    ' Fill_SkipGuidDataType.
                    Me.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return SchemaRef.Fn(Schema.PreventiveMaintenanceOrderTemplate.Fields.PreventiveMaintenanceJobMainGUID)
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorting by GUID gives a stable order, but not one tied to any readable
                        ' template value.
                        Return New String() {SchemaRef.Fn(Schema.PreventiveMaintenanceOrderTemplate.Fields.GUID)}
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
