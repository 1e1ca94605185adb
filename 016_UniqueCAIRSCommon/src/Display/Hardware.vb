' Defines two display definitions over the Schema.View.HardwareSimpleList view, DisplayList and
' DisplaySelectForWorkOrder. Both fill through Fill_SkipGuidDataType, return True from
' SkipFillSchema and build field names with SchemaRef.FnHardware rather than SchemaRef.Fn.
' DisplayList adds a site limit to the display schema after the base fill and sorts by hardware
' identifier. DisplaySelectForWorkOrder passes Editable, sorts by GUID and names the hardware GUID
' itself as its parent field.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Namespace Display
Partial Public Class Keys

    Partial Public Class Hardware
        Inherits DisplayClassBase

        Partial Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.View.HardwareSimpleList)


            ''' <summary>
            ''' The site limit is set after the base fill, on the same displaySchema object.
            ''' </summary>
            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)

                ' A new Schema.Hardware is created only so that its indexer can supply the
                ' SiteGUID field, which is then handed to SetLimitBySite with True and False.
                Dim schemaHW As Schema.Hardware = New Schema.Hardware
                displaySchema.SetLimitBySite(schemaHW(Schema.Hardware.Fields.SiteGUID), True, False)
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

        Partial Public Class DisplaySelectForWorkOrder
            Inherits DisplayItemBase(Of Schema.View.HardwareSimpleList)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return SelectForWorkOrder
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                MyBase.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
            End Sub


            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {SchemaRef.FnHardware(Schema.Hardware.Fields.GUID, False)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property ParentGUIDFieldName As String
                Get
                    ' Returns the hardware GUID field, the same field used for sorting, rather
                    ' than a separate parent key.
                    Return SchemaRef.FnHardware(Schema.Hardware.Fields.GUID, False)
                End Get
            End Property
        End Class

    End Class
End Class
End Namespace
