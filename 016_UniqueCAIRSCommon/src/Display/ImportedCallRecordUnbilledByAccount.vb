' Defines the list display over the ImportedCallRecordUnbilledByAccount view. Fill passes
' ForExistingRecords to Fill_SkipGuidWithoutRelationship. The list names BACGUID as its parent
' GUID field, sorts by Extension and returns True for SkipFillSchema.
Namespace Display

    Partial Class Keys

        Public Class ImportedCallRecordUnbilledByAccount
            Inherits Interfaces.DisplayClassBase

            ''' <summary>
            ''' Matches the billed counterpart except for the view type and the parent column name.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.ImportedCallRecordUnbilledByAccount)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Same helper and read-only setting as the billed counterpart.
                    Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' Uses BACGUID, not the BillingAccountGUID name that the billed view uses
                        ' for its parent column.
                        Return SchemaRef.Fn(Schema.View.ImportedCallRecordUnbilledByAccount.Fields.BACGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on Extension alone.
                        Return New String() {SchemaRef.Fn(Schema.View.ImportedCallRecordUnbilledByAccount.Fields.Extension, False)}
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
