' Declares two layouts for service manager run times. ListSingle reads the ServiceManagerRunTime
' table, names ServiceManagerGUID as its parent field and fills its fields Editable. ListAll reads
' the ServiceManagerPendingRunRequests view with no parent field, fills its fields with
' ForExistingRecords and sets SkipFillSchema True. Both sort rows by Desired_Run_Date_and_Time
' alone.
Namespace Display
Partial Public Class Keys
    Public Class ServiceManagerRuntime
        Inherits Interfaces.DisplayClassBase

        Public Class DisplayListSingle
            'To desplay scheduled run information
            Inherits Interfaces.DisplayItemBase(Of Schema.ServiceManagerRunTime)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListSingle
                End Get
            End Property

            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Editable here, unlike the ForExistingRecords setting used in ListAll.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.Editable)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Names ServiceManagerGUID as the parent field, the field ListAll leaves
                    ' empty.
                    Return m_schema.Fn(Schema.ServiceManagerRunTime.Fields.ServiceManagerGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Desired_Run_Date_and_Time is the only sort key, with no GUID tie-break.
                    Return New String() {m_schema.Fn(Schema.ServiceManagerRunTime.Fields.Desired_Run_Date_and_Time)}
                End Get
            End Property


            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class DisplayListAll
            'To display data for ServiceManagerPendingRunRequests schema/view
            Inherits Interfaces.DisplayItemBase(Of Schema.View.ServiceManagerPendingRunRequests)

            Public Sub New()
            End Sub

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return ListAll
                End Get
            End Property
            Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' ForExistingRecords rather than Editable is the one fill difference from
                ' ListSingle.
                Fill_SkipGuidField(displaySchema, displayKey, Schema.BaseDisplayCustomization.IsReadonly.ForExistingRecords)
            End Sub

            Public Overrides ReadOnly Property ParentGUIDFieldName() As String
                Get
                    ' Empty, so ListAll names no parent field.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    Return New String() {m_schema.Fn(Schema.View.ServiceManagerPendingRunRequests.Fields.Desired_Run_Date_and_Time)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return True
                End Get
            End Property
        End Class
    End Class
End Class
End Namespace
