' Defines the list display over the CallRecordBilledByAccount view. Fill passes the
' ForExistingRecords setting to Fill_SkipGuidDataType. The list names BACGUID as its parent GUID
' field, sorts by Extension and returns True for SkipFillSchema.
Namespace Display

    Partial Class Keys

        Public Class CallRecordRejectedBilledDefaultAccount
            Inherits Interfaces.DisplayClassBase


            ''' <summary>
            ''' Differs from CallRecordRejectedUnbilledDefaultAccount.DisplayList only in its view
            ''' type, the billed view here.
            ''' </summary>
            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.CallRecordBilledByAccount)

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

                ''' <summary>
                ''' Returns the view's BACGUID name instead of an empty string, naming that column
                ''' as this list's parent GUID field.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return SchemaRef.Fn(Schema.View.CallRecordBilledByAccount.Fields.BACGUID, False)
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on Extension alone.
                        Return New String() {SchemaRef.Fn(Schema.View.CallRecordBilledByAccount.Fields.Extension, False)}
                    End Get
                End Property

                ''' <summary>
                ''' Returns True, unlike the table displays such as AddressType that return False.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property

            End Class

        End Class

    End Class

End Namespace
