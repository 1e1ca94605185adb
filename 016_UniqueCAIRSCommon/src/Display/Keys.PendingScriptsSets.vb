' Defines two display definitions for the PendingScriptsSets view, one keyed InsertUpdate and one
' keyed List, both typed on that same view class. Each answers Fill, OrderByFields and
' SkipFillSchema for its key. Both sort on Primary_Number through SchemaRef(..., False) and both
' return True for SkipFillSchema. They differ in which base helper Fill calls, and only the list
' adds a site restriction and an empty parent field.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil

Namespace Display
    Partial Public Class Keys
        Partial Public Class PendingScriptsSets
            Inherits Interfaces.DisplayClassBase

            Public Class DisplayInsertUpdate
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.View.PendingScriptsSets)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The incoming displayKey is passed through unchanged, and the read-only
                    ' choice is fixed here as IsReadonly.ForExistingRecords rather than taken from
                    ' the caller.
                    Me.Fill_SkipGuidField(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The array holds exactly one sort field, so rows with equal
                        ' Primary_Number values have no tie-breaker from this display.
                        Return New String() {SchemaRef(Schema.View.PendingScriptsSets.Fields.Primary_Number, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            Public Class DisplayList
                Inherits Interfaces.DisplayItemBase(Of CAIRS.Common.Schema.View.PendingScriptsSets)
                Public Overrides ReadOnly Property DisplayKey() As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' This uses Fill_SkipGuidDataType, whereas the insert/update class above uses
                    ' Fill_SkipGuidField, so the two displays are built by different base helpers.
                    Me.Fill_SkipGuidDataType(displaySchema, displayKey, IsReadonly.ForExistingRecords)
                    ' This runs after the base fill on the same displaySchema object, passing the
                    ' view's SiteGUID field item with the flags False and True in that order.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(View.PendingScriptsSets.Fields.SiteGUID), False, True)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' An empty name rather than a field means this list names no parent GUID
                        ' column.
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return New String() {SchemaRef(Schema.View.PendingScriptsSets.Fields.Primary_Number, False)}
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
