' Provides insert/update and list layouts over the PreventiveMaintenanceJobCisco view. Both fill
' through Fill_SkipGuidField with ForExistingRecords, both sort by Phone_Model, and both return
' True from SkipFillSchema. The two keys differ only in DisplayKey and in the list's parent field,
' PreventiveMaintenanceJobGUID.
Option Explicit On

Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class PreventiveMaintenanceJobCisco
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobCisco)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Same call as DisplayList.Fill, so a change to the field rules here usually needs
                ' mirroring there to keep the two layouts alike.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobCisco.Fields.Phone_Model)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.PreventiveMaintenanceJobCisco)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Ties list rows to the preventive maintenance job whose GUID is held in this
                    ' view column; the insert/update key does not override this property.
                    Return SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobCisco.Fields.PreventiveMaintenanceJobGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Matches the insert/update key, so both layouts list rows in phone-model
                    ' order.
                    Return New String() {SchemaRef.Fn(Schema.View.PreventiveMaintenanceJobCisco.Fields.Phone_Model)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
