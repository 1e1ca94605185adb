' Builds the list display over the AssignedInvReport view one field at a time, without a shared
' fill helper. Fill sets the required values first. It then walks every data field of the source
' schema, hides GUID-typed fields except TypeOfServiceGUID, and marks each field
' ForExistingRecords. Last, it copies SkipFillSchema (True) onto the display schema. Rows sort by
' Item_Number_or_Name.
Namespace Display

    Partial Class Keys

        Public Class AssignedInventoryReportFuture
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of Schema.View.AssignedInvReport)

                Public Sub New()
                End Sub

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)

                    ' Runs before the loop, so the required values are on displaySchema before any
                    ' field row is written into DisplayTable.
                    Fill__SetRequiredValues(displaySchema, displayKey)

                    Dim TableName As String = displaySchema.SourceSchema.TableOrViewName
                    Dim FillTable As Data.DataTable = displaySchema.DisplayTable

                    ' Example: a Guid-typed field is hidden, a string field is shown, and
                    ' TypeOfServiceGUID is shown whatever its type. Every field gets
                    ' ForExistingRecords and the same TableName.
                    For Each sf As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
                        Dim vis As Schema.BaseDisplayCustomization.Visibility
                        If sf.DataType Is GetType(System.Guid) Then
                            vis = Schema.BaseDisplayCustomization.Visibility.FalseValue
                        Else
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        End If
                        ' This test runs after the type test and overrides it, so
                        ' TypeOfServiceGUID stays visible even when it is Guid-typed. It matches
                        ' on PermName against the SchemaRef.Fn name with False.
                        If sf.PermName = SchemaRef.Fn(Schema.View.AssignedInvReport.Fields.TypeOfServiceGUID, False) Then
                            vis = Schema.BaseDisplayCustomization.Visibility.TrueValue
                        End If
                        Fill__SingleField(FillTable, displayKey, sf, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords, TableName, vis)
                    Next

                    ' Copies this class's SkipFillSchema value (True) onto displaySchema after all
                    ' the fields are added.
                    displaySchema.SkipFillSchema = SkipFillSchema

                End Sub

                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property

                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Sorts on Item_Number_or_Name alone.
                        Return New String() {SchemaRef.Fn(Schema.View.AssignedInvReport.Fields.Item_Number_or_Name, False)}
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
