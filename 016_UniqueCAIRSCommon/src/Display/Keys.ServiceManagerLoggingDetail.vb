' Defines insert/update and list layouts for service manager logging detail rows. Both fill
' through Fill_SkipGuidField with fields left editable, and both sort by Date_Time. The list also
' ties rows to their parent log through ServiceManagerLogGUID. Field names here come from m_schema
' rather than SchemaRef.
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys
    Partial Public Class ServiceManagerLoggingDetail
        Inherits DisplayClassBase

        Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.ServiceManagerLoggingDetail)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                ' Editable is passed even for existing records, unlike the ForExistingRecords mode
                ' that most other keys use; the list's Fill makes the same call.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {m_schema.Fn(Schema.ServiceManagerLoggingDetail.Fields.Date_Time)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayList
            Inherits DisplayItemBase(Of Schema.ServiceManagerLoggingDetail)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return List
                End Get
            End Property

            Public Overrides Sub Fill(displaySchema As Display.Defaults.DisplaySchemaData, displayKey As String)
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Rows are scoped to one service manager log: this column holds the owning
                    ' log's GUID.
                    Return m_schema.Fn(Schema.ServiceManagerLoggingDetail.Fields.ServiceManagerLogGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Date_Time ordering lists detail entries in time order; the insert/update key
                    ' sorts the same way.
                    Return New String() {m_schema.Fn(Schema.ServiceManagerLoggingDetail.Fields.Date_Time)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

    End Class

End Class
End Namespace
