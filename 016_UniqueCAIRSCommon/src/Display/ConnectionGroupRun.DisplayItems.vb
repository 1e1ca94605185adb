' Defines two displays over the ConnectionGroupRun table: an insert/update item and a list. Both
' fill their fields through Fill_SkipGuidField. They differ in the read-only mode passed and in
' their second sort key, and only the list names ConnectionGroupGUID as its parent field. Neither
' Fill sets displaySchema.SkipFillSchema itself, and both report the flag as False.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
    Partial Public Class Keys
        Partial Public Class ConnectionGroupRun
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Common.Schema.ConnectionGroupRun)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                ''' <summary>
                ''' Passes ForExistingRecords, whereas the list below passes Editable.
                ''' </summary>
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                End Sub
                ''' <summary>
                ''' Sorts by the owning ConnectionGroupGUID first and
                ''' Connection_Group_Run_Identifier second; the list uses
                ''' Connection_Group_Run_Number as its second key instead.
                ''' </summary>
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {
                                SchemaRef.Fn(Schema.ConnectionGroupRun.Fields.ConnectionGroupGUID, False),
                                SchemaRef.Fn(Schema.ConnectionGroupRun.Fields.Connection_Group_Run_Identifier, False)
                            }
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Common.Schema.ConnectionGroupRun)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                    ' The list passes Editable, the only item in this file to do so.
                    Me.Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                ''' <summary>
                ''' ConnectionGroupGUID links each run to its connection group, and it is also the
                ''' first sort key in OrderByFields.
                ''' </summary>
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return SchemaRef.Fn(Schema.ConnectionGroupRun.Fields.ConnectionGroupGUID, False)
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {
                            SchemaRef.Fn(Schema.ConnectionGroupRun.Fields.ConnectionGroupGUID, False),
                            SchemaRef.Fn(Schema.ConnectionGroupRun.Fields.Connection_Group_Run_Number, False)
                            }
                    End Get
                End Property
                ''' <summary>
                ''' False, like the insert/update item; unlike the ConnectionGroup lists, Fill here
                ''' never copies this flag onto displaySchema.
                ''' </summary>
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

        End Class
    End Class
End Namespace
