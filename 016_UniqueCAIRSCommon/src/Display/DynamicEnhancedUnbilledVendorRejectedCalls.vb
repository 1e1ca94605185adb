' Defines the list display over the DynamicEnhancedUnbilledVendorRejectedCalls view. Fill passes
' ForExistingRecords to Fill_SkipGuidDataType. The list has no parent GUID field name, returns
' True for SkipFillSchema, and sorts by Invoice_Date then Directory_Number.
Namespace Display

    Partial Class Keys

        Public Class DynamicEnhancedUnbilledVendorRejectedCalls
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Shares its sort and SkipFillSchema with the call-charges list. It differs in its
            ''' view type and in calling Fill_SkipGuidDataType instead of Fill_SkipGuidField.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.DynamicEnhancedUnbilledVendorRejectedCalls)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Returns an empty string, so no parent GUID field name is supplied.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The sort names come from the DynamicEnhancedUnbilledVendorRejectedBase
                        ' Fields: Invoice_Date first, then Directory_Number.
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
