' Wraps a billed-assignment-accounts DataTable so its rows can be read and written through typed
' properties instead of by column name. AfterTableInitialized builds a FieldPositionClass that
' resolves each schema field to a column ordinal once. Every FieldValueClass the helper creates
' shares that map and reads or writes one DataRow by ordinal. Setting CurrentRow rebuilds Values
' around the new row, GetRowValues and GetAllRowValues wrap other rows of the same table, and
' TransferAllRowValues copies each row into a detached BilledAssignmentAccount. The position map
' must exist before any row is wrapped, since every view indexes the row through it.
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.DTO.Table.BilledAssignmentAccounts
Imports Unique.Utilities

Namespace Helpers.Table.BilledAssignment

    ''' <summary>
    ''' Typed helper over the BilledAssignmentAccounts schema. It holds the shared position map in
    ''' m_pos and the view of the current row in m_values.
    ''' </summary>
    Public Class Account
        Inherits TableHelperBase(Of Schema.BilledAssignmentAccounts)


#Region "Constructor"

        ''' <summary>
        ''' Uses the row's own Table, so the row must already belong to a table.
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

        ''' <summary>
        ''' CurrentRow is assigned only after the table constructor has returned, so the setter
        ''' wraps the row using the position map of the table just loaded.
        ''' </summary>
        Public Sub New(ByVal p_drData As System.Data.DataRow, ByVal p_dtData As System.Data.DataTable)
            Me.New(p_dtData)
            CurrentRow = p_drData
        End Sub

        Public Sub New(ByVal p_sch As Schema.BilledAssignmentAccounts, ByVal p_dtData As System.Data.DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub


#End Region


#Region "Position and Value Handling"


        ''' <summary>
        ''' Column ordinals shared by every FieldValueClass this helper creates. It is Nothing until
        ''' AfterTableInitialized runs.
        ''' </summary>
        Dim m_pos As FieldPositionClass

        ''' <summary>
        ''' Each call replaces the map with one resolved against the current Table. FieldValueClass
        ''' objects made earlier keep the map they were given.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub


        Public Overrides Property CurrentRow As System.Data.DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As System.Data.DataRow)
                ' The base row is stored first and Values is rebuilt after it, so Values and
                ' CurrentRow refer to the same row. Setting Nothing clears Values so it cannot
                ' keep pointing at the previous row.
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


        ''' <summary>
        ''' Returns a new live view bound to p_drData, so writes through it change that row in
        ''' place. The row should come from this helper's table, because the ordinals were resolved
        ''' against that table's columns.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As System.Data.DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function


        ''' <summary>
        ''' Builds one live view per row of Table.Rows, in table order. An empty table yields an
        ''' empty list, not Nothing.
        ''' </summary>
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim tmpResult As New List(Of FieldValueClass)
            For Each r As System.Data.DataRow In Me.Table.Rows
                tmpResult.Add(GetRowValues(r))
            Next

            Return tmpResult
        End Function

        ''' <summary>
        ''' Copies every field of each row into a new BilledAssignmentAccount. The copied fields are
        ''' Guid, enum and DateTime values, so editing the returned list leaves the table unchanged,
        ''' and the reverse.
        ''' </summary>
        Public Function TransferAllRowValues() As List(Of BilledAssignmentAccount)
            Dim tmpResult As New List(Of BilledAssignmentAccount)
            Dim tmpWorker As BilledAssignmentAccount
            For Each r As System.Data.DataRow In Me.Table.Rows
                ' Reads go through the FieldValueClass getters, so their null rules apply. Null
                ' site, subscriber, organization and billing-account columns arrive as Guid.Empty,
                ' and a null end date arrives as Nothing.
                Dim tmpBilledAssignmentAccount = GetRowValues(r)
                tmpWorker = New BilledAssignmentAccount
                With tmpBilledAssignmentAccount
                    tmpWorker.GUID = .GUID
                    tmpWorker.BilledAssignmentGUID = .BilledAssignmentGUID
                    tmpWorker.ChargeType = .ChargeType
                    tmpWorker.SiteGUID = .SiteGUID
                    tmpWorker.SubscriberGUID = .SubscriberGUID
                    tmpWorker.OrganizationGUID = .OrganizationGUID
                    tmpWorker.BillingAccountGUID = .BillingAccountGUID
                    tmpWorker.BillingStartDate = .BillingStartDate
                    tmpWorker.BillingEndDate = .BillingEndDate
                End With
                tmpResult.Add(tmpWorker)
            Next

            Return tmpResult
        End Function


        ''' <summary>
        ''' Resolves column ordinals once per table, so each property access indexes the row by
        ''' integer instead of looking up a column name.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits PositionBase(Of Account)


#Region "Constructor"

            Friend Sub New(ByVal p_parent As Account)
                MyBase.New(p_parent)

                SetPositionValues()
            End Sub

#End Region


#Region "Position Handling"

            Private Sub SetPositionValues()
                ' With no table, every ordinal keeps its Integer default of 0, so views built from
                ' this map would all address the first column.
                If Parent.Table Is Nothing Then Return

                ' Each field name comes from SchemaRef.Fn and is turned into an ordinal by
                ' GetColumnPosition. The Billing_Start_Date and Billing_End_Date fields feed
                ' PosBillingStartDate and PosBillingEndDate.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccounts.Fields.GUID, False))
                m_posBilledAssignmentGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False))
                m_posChargeType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccounts.Fields.ChargeType, False))
                m_posSiteGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccounts.Fields.SiteGUID, False))
                m_posSubscriberGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGUID, False))
                m_posOrganizationGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID, False))
                m_posBillingAccountGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID, False))
                m_posBillingStartDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_Start_Date, False))
                m_posBillingEndDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date, False))
            End Sub


            Private m_posGUID As Integer
            Public ReadOnly Property PosGUID As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Private m_posBilledAssignmentGUID As Integer
            Public ReadOnly Property PosBilledAssignmentGUID As Integer
                Get
                    Return m_posBilledAssignmentGUID
                End Get
            End Property

            Private m_posChargeType As Integer
            Public ReadOnly Property PosChargeType As Integer
                Get
                    Return m_posChargeType
                End Get
            End Property

            Private m_posSiteGUID As Integer
            Public ReadOnly Property PosSiteGUID As Integer
                Get
                    Return m_posSiteGUID
                End Get
            End Property

            Private m_posSubscriberGUID As Integer
            Public ReadOnly Property PosSubscriberGUID As Integer
                Get
                    Return m_posSubscriberGUID
                End Get
            End Property

            Private m_posOrganizationGUID As Integer
            Public ReadOnly Property PosOrganizationGUID As Integer
                Get
                    Return m_posOrganizationGUID
                End Get
            End Property

            Private m_posBillingAccountGUID As Integer
            Public ReadOnly Property PosBillingAccountGUID As Integer
                Get
                    Return m_posBillingAccountGUID
                End Get
            End Property

            Private m_posBillingStartDate As Integer
            Public ReadOnly Property PosBillingStartDate As Integer
                Get
                    Return m_posBillingStartDate
                End Get
            End Property

            Private m_posBillingEndDate As Integer
            Public ReadOnly Property PosBillingEndDate As Integer
                Get
                    Return m_posBillingEndDate
                End Get
            End Property


#End Region

        End Class


        ''' <summary>
        ''' Live view over a single DataRow, exposed as IBilledAssignmentAccount. It stores no field
        ''' values of its own, so every get reads the row and every set writes to it at once.
        ''' </summary>
        Public Class FieldValueClass
            Implements IBilledAssignmentAccount, DTOBasic.Generic.IDeleteable


#Region "Constructor"

            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As System.Data.DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

#End Region


            Private m_pos As FieldPositionClass
            Private m_drCurrent As System.Data.DataRow


            Public Property GUID As Guid Implements IBilledAssignmentAccount.GUID
                Get
                    ' The boxed column value is converted to Guid on return, so this column is
                    ' expected to hold a Guid rather than DBNull.
                    Return m_drCurrent(m_pos.PosGUID)
                End Get
                Set(ByVal value As Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property

            Public Property BilledAssignmentGUID As Guid Implements IBilledAssignmentAccount.BilledAssignmentGUID
                Get
                    Return m_drCurrent(m_pos.PosBilledAssignmentGUID)
                End Get
                Set(ByVal value As Guid)
                    m_drCurrent(m_pos.PosBilledAssignmentGUID) = value
                End Set
            End Property

            Public Property ChargeType As ChargeType Implements IBilledAssignmentAccount.ChargeType
                Get
                    ' A null column returns Nothing, which for the enum is its zero value.
                    ' Otherwise the value is narrowed with CByte and converted to the enum, so a
                    ' stored 3 reads back as the ChargeType member whose value is 3.
                    If m_drCurrent.IsNull(m_pos.PosChargeType) Then Return Nothing
                    Return CByte(m_drCurrent(m_pos.PosChargeType))
                End Get
                Set(ByVal value As ChargeType)
                    m_drCurrent(m_pos.PosChargeType) = value
                End Set
            End Property

            Public Property SiteGUID As Guid Implements IBilledAssignmentAccount.SiteGUID
                Get
                    If m_drCurrent.IsNull(m_pos.PosSiteGUID) Then Return Nothing
                    Return m_drCurrent(m_pos.PosSiteGUID)
                End Get
                Set(ByVal value As Guid)
                    ' Guid.Empty acts as the null marker: it is written as DBNull, and the getter
                    ' turns DBNull back into Guid.Empty, so the value round-trips. SubscriberGUID
                    ' and OrganizationGUID follow the same rule.
                    If value = Nothing Then
                        m_drCurrent(m_pos.PosSiteGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSiteGUID) = value
                    End If
                End Set
            End Property

            Public Property SubscriberGUID As Guid Implements IBilledAssignmentAccount.SubscriberGUID
                Get
                    If m_drCurrent.IsNull(m_pos.PosSubscriberGUID) Then Return Nothing
                    Return m_drCurrent(m_pos.PosSubscriberGUID)
                End Get
                Set(ByVal value As Guid)
                    If value = Nothing Then
                        m_drCurrent(m_pos.PosSubscriberGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSubscriberGUID) = value
                    End If
                End Set
            End Property

            Public Property OrganizationGUID As Guid Implements IBilledAssignmentAccount.OrganizationGUID
                Get
                    If m_drCurrent.IsNull(m_pos.PosOrganizationGUID) Then Return Nothing
                    Return m_drCurrent(m_pos.PosOrganizationGUID)
                End Get
                Set(ByVal value As Guid)
                    If value = Nothing Then
                        m_drCurrent(m_pos.PosOrganizationGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosOrganizationGUID) = value
                    End If
                End Set
            End Property

            Public Property BillingAccountGUID As Guid Implements IBilledAssignmentAccount.BillingAccountGUID
                Get
                    If m_drCurrent.IsNull(m_pos.PosBillingAccountGUID) Then Return Nothing
                    Return m_drCurrent(m_pos.PosBillingAccountGUID)
                End Get
                Set(ByVal value As Guid)
                    ' Here Guid.Empty is stored as a real value rather than DBNull, although the
                    ' getter still maps a null column to Guid.Empty.
                    m_drCurrent(m_pos.PosBillingAccountGUID) = value
                End Set
            End Property

            Public Property BillingStartDate As DateTime Implements IBilledAssignmentAccount.BillingStartDate
                Get
                    ' DirectCast needs a boxed DateTime, so a null start date throws
                    ' InvalidCastException. This column must always be filled.
                    Return DirectCast(m_drCurrent(m_pos.PosBillingStartDate), DateTime)
                End Get
                Set(ByVal value As DateTime)
                    m_drCurrent(m_pos.PosBillingStartDate) = value
                End Set
            End Property


            Public Property BillingEndDate As DateTime? Implements IBilledAssignmentAccount.BillingEndDate
                Get
                    If m_drCurrent.IsNull(m_pos.PosBillingEndDate) Then Return Nothing
                    Return DirectCast(m_drCurrent(m_pos.PosBillingEndDate), DateTime)
                End Get
                Set(ByVal value As DateTime?)
                    ' A missing end date is kept as DBNull and read back as Nothing, so an
                    ' open-ended period round-trips as an empty nullable.
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosBillingEndDate) = value.Value
                    Else
                        m_drCurrent(m_pos.PosBillingEndDate) = DBNull.Value
                    End If
                End Set
            End Property


            ''' <summary>
            ''' Exposes the wrapped row itself, so changes made through it bypass the typed
            ''' properties.
            ''' </summary>
            Public ReadOnly Property DataRow As System.Data.DataRow
                Get
                    Return m_drCurrent
                End Get
            End Property

            Public Sub Delete() Implements DTOBasic.Generic.IDeleteable.Delete
                ' DataRow.Delete removes an Added row from the table at once (state Detached).
                ' Other rows are only marked Deleted until changes are accepted, and reading their
                ' current field values afterwards throws.
                m_drCurrent.Delete()
            End Sub


            Public ReadOnly Property IsDeleted As Boolean Implements DTOBasic.Generic.IDeleteable.IsDeleted
                Get
                    ' True only for the Deleted state. A newly added row removed by Delete reports
                    ' False, because its state becomes Detached.
                    Return m_drCurrent.RowState = DataRowState.Deleted
                End Get
            End Property

        End Class

#End Region

    End Class

End Namespace
