' Sets up the list display for the ConnectionGroupFillPercentageList view. Fill hands field setup
' to Fill_SkipGuidDataType with ForExistingRecords, then calls SetLimitBySite with the view's
' SiteGUID field item. Rows have no parent GUID field and sort by Connection_Name.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
    Partial Public Class Keys
        Partial Public Class ConnectionGroupFillPercentageList
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Common.Schema.View.ConnectionGroupFillPercentageList)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Me.Fill_SkipGuidDataType(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                    ' Runs after Fill_SkipGuidDataType, so the site limit is set on schema data
                    ' whose fields are already filled; the two Boolean arguments are False then
                    ' True.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.ConnectionGroupFillPercentageList.Fields.SiteGUID), False, True)
                End Sub
                ''' <summary>
                ''' Empty string: this list names no parent GUID field, so the only grouping comes
                ''' from the Connection_Name sort key below.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {
                            SchemaRef.Fn(Schema.View.ConnectionGroupFillPercentageList.Fields.Connection_Name, False)
                            }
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
