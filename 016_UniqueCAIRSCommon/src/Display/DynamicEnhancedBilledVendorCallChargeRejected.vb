' Defines the list display for rejected billed vendor call charges inside the partial Keys class,
' binding the display base to the charge-rejected view. DisplayList returns the shared List key,
' hands filling to Fill_SkipGuidDataType with the read-only-for-existing-records option, links
' rows to a parent through BillingAccountGUID and sorts on three fields. It differs from the
' rejected-call list only in view type, parent field and last sort field.
Namespace Display

    Partial Class Keys

        ''' <summary>
        ''' Rejected billed vendor call charges. Existing rows are read-only.
        ''' </summary>
        Public Class DynamicEnhancedBilledVendorCallChargeRejected
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.DynamicEnhancedBilledVendorCallChargeRejected)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        ' Returns the same List key as the rejected-call list, so the two displays
                        ' are told apart by their enclosing class, not by this key.
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Both arguments pass through unchanged; the added ForExistingRecords flag is
                    ' what keeps stored rows from being edited while new rows are not held back by
                    ' it.
                    Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' BillingAccountGUID is the parent link. The call-rejected list beside
                        ' this one has no parent field.
                        Return SchemaRef.Fn(Schema.View.DynamicEnhancedBilledVendorCallChargeRejected.Fields.BillingAccountGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by fiscal year name, then billing start date, then directory
                        ' number.
                        Return New String() {SchemaRef.Fn(Schema.View.DynamicEnhancedBilledVendorCallChargeRejected.Fields.Fiscal_Year_Name, False), SchemaRef.Fn(Schema.View.DynamicEnhancedBilledVendorCallChargeRejected.Fields.Billing_Start_Date, False), SchemaRef.Fn(Schema.View.DynamicEnhancedBilledVendorCallChargeRejected.Fields.Directory_Number, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' Returns True in every case, just as the rejected-call list does.
                        Return True
                    End Get
                End Property

            End Class

        End Class

    End Class

End Namespace
