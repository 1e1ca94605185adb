' Defines the list display over the ImportedCallRecordBilledByAccount view. Fill passes
' ForExistingRecords to Fill_SkipGuidWithoutRelationship. The list names BillingAccountGUID as its
' parent GUID field, sorts by Extension and returns True for SkipFillSchema.
Namespace Display

    Partial Class Keys

        Public Class ImportedCallRecordBilledByAccount
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Matches ImportedCallRecordUnbilledByAccount.DisplayList except for its view type and
            ''' its parent field name.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.ImportedCallRecordBilledByAccount)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Uses Fill_SkipGuidWithoutRelationship, not the Fill_SkipGuidField or
                    ' Fill_SkipGuidDataType helpers that the other call-record lists here use.
                    Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' The parent column is BillingAccountGUID in this view, whereas the
                        ' unbilled counterpart uses BACGUID.
                        Return SchemaRef.Fn(Schema.View.ImportedCallRecordBilledByAccount.Fields.BillingAccountGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {SchemaRef.Fn(Schema.View.ImportedCallRecordBilledByAccount.Fields.Extension, False)}
                    End Get
                End Property

                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' Returns True, as the unbilled counterpart does.
                        Return True
                    End Get
                End Property

            End Class


        End Class

    End Class

End Namespace
