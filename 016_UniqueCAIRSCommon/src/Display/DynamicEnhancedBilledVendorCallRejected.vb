' Defines the list display for billed vendor-rejected calls, binding the display base to the
' call-rejected view. DisplayList returns the shared List key, fills through Fill_SkipGuidDataType
' with the read-only-for-existing-records option, reports an empty parent field name and sorts on
' three fields. Apart from those last two points, it matches the charges list.
Namespace Display

    Partial Class Keys

        ''' <summary>
        ''' Billed vendor-rejected calls. Existing rows are read-only, and the screen has no parent
        ''' field.
        ''' </summary>
        Public Class DynamicEnhancedBilledVendorCallRejected
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.DynamicEnhancedBilledVendorCallRejected)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Makes the same call as the charges list, so both displays share one fill
                    ' path and the same read-only rule for existing rows.
                    Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Returns String.Empty rather than a field name, whereas the charges list
                        ' returns BillingAccountGUID here.
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts by fiscal year name, then billing start date, then item. The
                        ' charges list ends on directory number instead.
                        Return New String() {SchemaRef.Fn(Schema.View.DynamicEnhancedBilledVendorCallRejected.Fields.Fiscal_Year_Name, False), SchemaRef.Fn(Schema.View.DynamicEnhancedBilledVendorCallRejected.Fields.Billing_Start_Date, False), SchemaRef.Fn(Schema.View.DynamicEnhancedBilledVendorCallRejected.Fields.Item_Number_or_Name, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' Returns True in every case, matching the charges list.
                        Return True
                    End Get
                End Property

            End Class

        End Class

    End Class

End Namespace
