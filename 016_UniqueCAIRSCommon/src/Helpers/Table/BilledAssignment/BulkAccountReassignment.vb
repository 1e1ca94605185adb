' Gives typed access to rows of a reassignment-request table. Each row holds the parameters,
' status, target charge type, target site, subscriber, organization and billing account, new
' billing dates, and processed and skipped counts of one request. AfterTableInitialized builds a
' FieldPositionClass that turns every schema field into a column ordinal, and FieldValueClass
' views share that map to read or write a single DataRow by ordinal. Setting CurrentRow rebuilds
' Values for the new row, and GetRowValues wraps any other row of the same table. Unlike the
' Account helper, the view implements no DTO interface, and no method copies rows out into
' detached objects.
Imports Unique.Utilities
Imports Unique.DTO.Table.SwitchRequest

Namespace Helpers.Table.BilledAssignment

    Public Class BulkAccountReassignment
        Inherits TableHelperBase(Of Schema.BilledAssignmentAccountsReassignRequest)

#Region "Constructor"

        ''' <summary>
        ''' Takes the table from the row itself, so the row must already be attached to a table.
        ''' </summary>
        Public Sub New(ByVal p_drData As System.Data.DataRow)
            Me.New(p_drData, p_drData.Table)
        End Sub

        Public Sub New(ByVal p_dtData As System.Data.DataTable)
            MyBase.New(p_dtData)
        End Sub

        Public Sub New(ByVal p_ds As System.Data.DataSet)
            MyBase.New(p_ds)
        End Sub

        Public Sub New(ByVal p_drData As System.Data.DataRow, ByVal p_dtData As System.Data.DataTable)
            ' CurrentRow is set only after the table constructor has returned, so the new Values
            ' view is built with the position map of that table.
            Me.New(p_dtData)
            CurrentRow = p_drData
        End Sub

        Public Sub New(ByVal p_sch As Schema.BilledAssignmentAccountsReassignRequest, ByVal p_dtData As System.Data.DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Position and Value Handling"

        ''' <summary>
        ''' Ordinal map shared by every FieldValueClass made here. It stays Nothing until
        ''' AfterTableInitialized runs.
        ''' </summary>
        Dim m_pos As FieldPositionClass

        Protected Overrides Sub AfterTableInitialized()
            ' Each call builds a fresh map for the current Table. Views created earlier keep the
            ' map they were built with.
            m_pos = New FieldPositionClass(Me)
        End Sub

        Public Overrides Property CurrentRow As System.Data.DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As System.Data.DataRow)
                ' The base row is stored before Values is rebuilt, keeping both on the same row. A
                ' Nothing row clears Values instead of wrapping Nothing.
                MyBase.CurrentRow = value

                If value Is Nothing Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property

        Dim m_values As FieldValueClass
        Public ReadOnly Property Values As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

        Public Function GetRowValues(ByVal p_drData As System.Data.DataRow) As FieldValueClass
            ' Returns a live view, so setting its properties edits p_drData directly. The ordinals
            ' belong to this helper's table, so the row should come from it.
            Return New FieldValueClass(m_pos, p_drData)
        End Function

        ''' <summary>
        ''' Resolves every field of the reassignment schema to an ordinal once, so later reads and
        ''' writes index the row by integer.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits PositionBase(Of BulkAccountReassignment)

#Region "Constructor"

            Friend Sub New(ByVal p_parent As BulkAccountReassignment)
                MyBase.New(p_parent)

                SetPositionValues()
            End Sub
#End Region

#Region "Position Handling"

            Private Sub SetPositionValues()
                ' Without a table, all ordinals stay 0 and would address the first column.
                If Parent.Table Is Nothing Then Return

                ' Field names come from SchemaRef.Fn and become ordinals through
                ' GetColumnPosition. Reassign_Parameters, Date_time and the New_Billing date
                ' fields feed the matching Pos properties.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.GUID, False))
                m_posReassignParameters = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.Reassign_Parameters, False))
                m_posDatetime = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.Date_time, False))
                m_posStatus = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.Status, False))
                m_posNewChargeType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewChargeType, False))
                m_posNewSiteGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewSiteGUID, False))
                m_posNewSubscriberGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewSubscriberGUID, False))
                m_posNewOrganizationGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewOrganizationGUID, False))
                m_posNewBillingAccountGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.NewBillingAccountGUID, False))
                m_posNewBillingStartDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.New_Billing_Start_Date, False))
                m_posNewBillingEndDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.New_Billing_End_Date, False))
                ' PosRecordsUpdated is resolved from the Records_Processed field, so
                ' RecordsUpdated reads and writes that column.
                m_posRecordsUpdated = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.Records_Processed, False))
                m_posRecordsSkipped = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccountsReassignRequest.Fields.Records_Skipped, False))
            End Sub

            Private m_posGUID As Integer
            Public ReadOnly Property PosGUID As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Private m_posReassignParameters As Integer
            Public ReadOnly Property PosReassignParameters As Integer
                Get
                    Return m_posReassignParameters
                End Get
            End Property

            Private m_posDatetime As Integer
            Public ReadOnly Property PosDatetime As Integer
                Get
                    Return m_posDatetime
                End Get
            End Property

            Private m_posStatus As Integer
            Public ReadOnly Property PosStatus As Integer
                Get
                    Return m_posStatus
                End Get
            End Property

            Private m_posNewChargeType As Integer
            Public ReadOnly Property PosNewChargeType As Integer
                Get
                    Return m_posNewChargeType
                End Get
            End Property

            Private m_posNewSiteGUID As Integer
            Public ReadOnly Property PosNewSiteGUID As Integer
                Get
                    Return m_posNewSiteGUID
                End Get
            End Property

            Private m_posNewSubscriberGUID As Integer
            Public ReadOnly Property PosNewSubscriberGUID As Integer
                Get
                    Return m_posNewSubscriberGUID
                End Get
            End Property

            Private m_posNewOrganizationGUID As Integer
            Public ReadOnly Property PosNewOrganizationGUID As Integer
                Get
                    Return m_posNewOrganizationGUID
                End Get
            End Property

            Private m_posNewBillingAccountGUID As Integer
            Public ReadOnly Property PosNewBillingAccountGUID As Integer
                Get
                    Return m_posNewBillingAccountGUID
                End Get
            End Property

            Private m_posNewBillingStartDate As Integer
            Public ReadOnly Property PosNewBillingStartDate As Integer
                Get
                    Return m_posNewBillingStartDate
                End Get
            End Property

            Private m_posNewBillingEndDate As Integer
            Public ReadOnly Property PosNewBillingEndDate As Integer
                Get
                    Return m_posNewBillingEndDate
                End Get
            End Property

            Private m_posRecordsUpdated As Integer
            Public ReadOnly Property PosRecordsUpdated As Integer
                Get
                    Return m_posRecordsUpdated
                End Get
            End Property

            Private m_posRecordsSkipped As Integer
            Public ReadOnly Property PosRecordsSkipped As Integer
                Get
                    Return m_posRecordsSkipped
                End Get
            End Property

#End Region
        End Class

        ''' <summary>
        ''' Live view over one request row with no state beyond the row and the ordinal map. Each
        ''' property goes straight to the DataRow.
        ''' </summary>
        Public Class FieldValueClass

#Region "Constructor"

            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As System.Data.DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

#End Region

            Private m_pos As FieldPositionClass
            Private m_drCurrent As System.Data.DataRow

            Public Property GUID As Guid
                Get
                    ' Turning the stored object into a Guid is left to GuidHelper.ObjectToGuid, so
                    ' its handling of DBNull decides what a missing key reads as.
                    Return GuidHelper.ObjectToGuid(m_drCurrent(m_pos.PosGUID))
                End Get
                Set(ByVal value As Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property

            Public Property ReassignParameters As String
                Get
                    ' A null column reads as String.Empty, so callers never receive Nothing from
                    ' this property.
                    If m_drCurrent.IsNull(m_pos.PosReassignParameters) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosReassignParameters).ToString
                    End If
                End Get
                Set(value As String)
                    ' In VB a Nothing string compares equal to String.Empty, so both Nothing and
                    ' "" are stored as DBNull, and the getter returns String.Empty for them.
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosReassignParameters) = value
                    Else
                        m_drCurrent(m_pos.PosReassignParameters) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property Datetime As DateTime
                Get
                    ' DirectCast needs a boxed DateTime, so this column must never be null; DBNull
                    ' throws InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosDatetime), DateTime)
                End Get
                Set(ByVal value As DateTime)
                    m_drCurrent(m_pos.PosDatetime) = value
                End Set
            End Property

            Public Property Status As ProcessStatus
                Get
                    ' No null check: CByte of DBNull throws, so Status must always be set. The
                    ' byte is converted to ProcessStatus, so a stored 2 reads as the member whose
                    ' value is 2.
                    Return CByte(m_drCurrent(m_pos.PosStatus))
                End Get
                Set(ByVal value As ProcessStatus)
                    m_drCurrent(m_pos.PosStatus) = value
                End Set
            End Property

            Public Property NewChargeType As DTO.Table.BilledAssignmentAccounts.ChargeType
                Get
                    ' Same pattern as Status: the column must be filled, and its byte value maps
                    ' directly onto a ChargeType member.
                    Return CByte(m_drCurrent(m_pos.PosNewChargeType))
                End Get
                Set(value As DTO.Table.BilledAssignmentAccounts.ChargeType)
                    m_drCurrent(m_pos.PosNewChargeType) = value
                End Set
            End Property

            Public Property NewSiteGUID As Guid
                Get
                    Return Unique.Utilities.GuidHelper.ObjectToGuid(m_drCurrent(m_pos.PosNewSiteGUID))
                End Get
                Set(value As Guid)
                    ' Guid.Empty is written here as a value, whereas the three GUID setters that
                    ' follow store Guid.Empty as DBNull.
                    m_drCurrent(m_pos.PosNewSiteGUID) = value
                End Set
            End Property

            Public Property NewSubscriberGUID As Guid
                Get
                    Return Unique.Utilities.GuidHelper.ObjectToGuid(m_drCurrent(m_pos.PosNewSubscriberGUID))
                End Get
                Set(value As Guid)
                    ' An empty Guid clears the column to DBNull. Reading it back depends on how
                    ' GuidHelper.ObjectToGuid treats DBNull.
                    If value = Nothing Then
                        m_drCurrent(m_pos.PosNewSubscriberGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosNewSubscriberGUID) = value
                    End If
                End Set
            End Property

            Public Property NewOrganizationGUID As Guid
                Get
                    Return Unique.Utilities.GuidHelper.ObjectToGuid(m_drCurrent(m_pos.PosNewOrganizationGUID))
                End Get
                Set(value As Guid)
                    If value = Nothing Then
                        ' Same empty-to-DBNull rule as NewSubscriberGUID.
                        m_drCurrent(m_pos.PosNewOrganizationGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosNewOrganizationGUID) = value
                    End If
                End Set
            End Property

            Public Property NewBillingAccountGUID As Guid
                Get
                    Return Unique.Utilities.GuidHelper.ObjectToGuid(m_drCurrent(m_pos.PosNewBillingAccountGUID))
                End Get
                Set(value As Guid)
                    If value = Nothing Then
                        ' Same empty-to-DBNull rule, applied to the target billing account.
                        m_drCurrent(m_pos.PosNewBillingAccountGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosNewBillingAccountGUID) = value
                    End If
                End Set
            End Property

            Public Property NewBillingStartDate As DateTime
                Get
                    ' The new start date is read with DirectCast, so it must be present in every
                    ' row that is read.
                    Return DirectCast(m_drCurrent(m_pos.PosNewBillingStartDate), DateTime)
                End Get
                Set(ByVal value As DateTime)
                    m_drCurrent(m_pos.PosNewBillingStartDate) = value
                End Set
            End Property


            Public Property NewBillingEndDate As DateTime?
                Get
                    If m_drCurrent.IsNull(m_pos.PosNewBillingEndDate) Then Return Nothing
                    Return DirectCast(m_drCurrent(m_pos.PosNewBillingEndDate), DateTime)
                End Get
                Set(ByVal value As DateTime?)
                    ' An empty nullable is stored as DBNull and read back as Nothing, so a request
                    ' without a new end date round-trips unchanged.
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosNewBillingEndDate) = value.Value
                    Else
                        m_drCurrent(m_pos.PosNewBillingEndDate) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property RecordsUpdated As Integer
                Get
                    ' A null count reads as 0, and DirectCast needs the column to hold a boxed
                    ' Integer.
                    If m_drCurrent.IsNull(m_pos.PosRecordsUpdated) Then
                        Return 0
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosRecordsUpdated), Integer)
                    End If
                End Get
                Set(value As Integer)
                    ' A zero is written as DBNull, so zero and a missing count look the same on
                    ' both sides. Setting 5 stores 5, while setting 0 clears the column.
                    If value = 0 Then
                        m_drCurrent(m_pos.PosRecordsUpdated) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosRecordsUpdated) = value
                    End If
                End Set
            End Property

            Public Property RecordsSkipped As Integer
                Get
                    ' Same rule as RecordsUpdated: a null count reads as 0, and a stored value
                    ' must be a boxed Integer.
                    If m_drCurrent.IsNull(m_pos.PosRecordsSkipped) Then
                        Return 0
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosRecordsSkipped), Integer)
                    End If
                End Get
                Set(value As Integer)
                    ' Writing 0 clears the column to DBNull, matching the getter's null-to-0
                    ' mapping.
                    If value = 0 Then
                        m_drCurrent(m_pos.PosRecordsSkipped) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosRecordsSkipped) = value
                    End If
                End Set
            End Property

        End Class

#End Region

    End Class

End Namespace
