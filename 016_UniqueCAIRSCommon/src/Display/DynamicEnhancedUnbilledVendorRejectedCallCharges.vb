' Defines the list display over the DynamicEnhancedUnbilledVendorRejectedCallCharges view. Fill
' passes ForExistingRecords to Fill_SkipGuidField. The list has no parent GUID field name, returns
' True for SkipFillSchema, and sorts by Invoice_Date then Directory_Number.
Namespace Display

    Partial Class Keys

        Public Class DynamicEnhancedUnbilledVendorRejectedCallCharges
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Differs from DynamicEnhancedUnbilledVendorRejectedCalls.DisplayList in its view type
            ''' and in calling Fill_SkipGuidField rather than Fill_SkipGuidDataType.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.DynamicEnhancedUnbilledVendorRejectedCallCharges)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Returns an empty string, so no parent GUID field name is supplied.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The two sort names come from the
                        ' DynamicEnhancedUnbilledVendorRejectedBase schema, not from the view type
                        ' this class is built on. Rows order by Invoice_Date, then by
                        ' Directory_Number among rows with the same invoice date.
                        Return New String() {SchemaRef.Fn(Schema.View.DynamicEnhancedUnbilledVendorRejectedBase.Fields.Invoice_Date, False), SchemaRef.Fn(Schema.View.DynamicEnhancedUnbilledVendorRejectedBase.Fields.Directory_Number, False)}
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
