' Defines the insert/update display for OrgTCOAssoc records. Fill delegates to Fill_SkipGuidField
' with IsReadonly.ForExistingRecords, rows are ordered by TCOGUID, and SkipFillSchema returns
' False.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil

Namespace Display
    Partial Public Class Keys
        Partial Public Class OrgTCOAssoc
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.OrgTCOAssoc)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property

                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The only sort key is the column name SchemaRef.Fn gives for TCOGUID, so
                        ' no second key breaks ties between rows that share a TCOGUID.
                        Return New String() {SchemaRef.Fn(Schema.OrgTCOAssoc.Fields.TCOGUID)}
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
