' Defines two displays over the ConnectionGroupSequence table. The insert/update item fills its
' fields through Fill_SkipGuidField with ForExistingRecords. It orders rows by the terminal run
' GUID and then by Sequence_in_Run. The list item overrides DisplayKey, returning List.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema

Namespace Display
    Partial Public Class Keys
        Partial Public Class ConnectionGroupSequence
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Common.Schema.ConnectionGroupSequence)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Putting ConnectionGroupTerminalRunGUID first keeps each run's entries
                        ' together, and Sequence_in_Run then orders them within that run.
                        Return {
                            SchemaRef.Fn(Common.Schema.ConnectionGroupSequence.Fields.ConnectionGroupTerminalRunGUID, False),
                            SchemaRef.Fn(Common.Schema.ConnectionGroupSequence.Fields.Sequence_in_Run, False)
                        }
                    End Get
                End Property
                ''' <summary>
                ''' False: Fill does not set displaySchema.SkipFillSchema, so the flag is reported
                ''' only through this property.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Common.Schema.ConnectionGroupSequence)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
            End Class

        End Class
    End Class
End Namespace
