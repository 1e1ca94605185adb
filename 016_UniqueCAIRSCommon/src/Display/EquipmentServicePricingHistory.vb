' Defines the edit-form and list displays for the EquipmentServicePricingHistory table. Both fill
' through Fill_SkipGuidDataType with the Editable setting and return False for SkipFillSchema.
' Both sort on Cost_Start_Date in descending order. Only the list names a parent GUID field,
' BillableCostGUID.
Namespace Display

    Partial Class Keys

        Public Class EquipmentServicePricingHistory
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Edit-form display. It returns the InsertUpdate key and has no ParentGUIDFieldName
            ''' override.
            ''' </summary>
            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of Schema.EquipmentServicePricingHistory)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Passes Editable, so these fields do not get the existing-record read-only
                    ' setting that the call-record lists use.
                    Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Appends " DESC" to the field name, so each entry is a name followed by a
                        ' direction rather than a bare name. For example, a row with a later
                        ' Cost_Start_Date comes before one with an earlier date.
                        Return New String() {SchemaRef.Fn(Schema.EquipmentServicePricingHistory.Fields.Cost_Start_Date, False) & " DESC"}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property

            End Class


            ''' <summary>
            ''' List display over the same table. Its Fill and sort match the edit form exactly, so
            ''' the two must be changed together.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.EquipmentServicePricingHistory)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Returns the BillableCostGUID name, the column this list gives as its
                        ' parent GUID field.
                        Return SchemaRef.Fn(Schema.EquipmentServicePricingHistory.Fields.BillableCostGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Same descending Cost_Start_Date entry as the edit form, latest start
                        ' first.
                        Return New String() {SchemaRef.Fn(Schema.EquipmentServicePricingHistory.Fields.Cost_Start_Date, False) & " DESC"}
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
