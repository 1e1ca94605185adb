' Defines one display definition under the WorkOrderSelect key, over the
' Schema.View.HardwareSimpleList view. It fills through Fill_SkipGuidDataType with
' ForExistingRecords, returns True from SkipFillSchema, sorts by hardware identifier through
' SchemaRef.FnHardware and names no parent field.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Namespace Display
Partial Public Class Keys

    Partial Public Class HardwareOrder
        Inherits DisplayClassBase

        Partial Public Class DisplayWorkOrderSelect
            Inherits DisplayItemBase(Of Schema.View.HardwareSimpleList)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return WorkOrderSelect
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                ' Apart from its key, this matches the settings of Hardware.DisplayList, except
                ' that no SetLimitBySite call follows the fill, so no site limit is added here.
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.FnHardware(Schema.Hardware.Fields.Hardware_Identifier, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    Return String.Empty
                End Get
            End Property

        End Class

    End Class
End Class
End Namespace
