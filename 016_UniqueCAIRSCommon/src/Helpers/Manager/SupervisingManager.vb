' Gives typed, by-position access to the columns of a Schema.SupervisingManager table held in
' ADO.NET DataRows. When the base helper's table is initialized, a FieldPositionClass is built
' that turns each schema field into an integer column position once. Each FieldValueClass then
' reads and writes one DataRow through those cached positions. Assigning CurrentRow replaces the
' Values wrapper, and GetRowValues wraps any other row with the same map without touching
' CurrentRow. The position map must exist before either is used, because every accessor indexes
' the row through it.
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.Manager
    Public Class SupervisingManager
        Inherits TableHelperBase(Of Schema.SupervisingManager)

#Region " Constructors "

        ''' <summary>
        ''' The constructor for when all that we have is an individual DataRow
        ''' </summary>
        Public Sub New(ByVal p_drData As DataRow)
            ' Reads p_drData.Table, so the row must not be Nothing. The row's own table becomes
            ' the helper's table and the row becomes its CurrentRow.
            Me.New(p_drData, p_drData.Table)
        End Sub 'New

        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub 'New

        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            ' The table-based constructor runs first and CurrentRow is set afterwards. The Values
            ' wrapper is therefore created with whatever position map that construction produced.
            Me.New(p_dtData)
            Me.CurrentRow = p_drData
        End Sub 'New

        Public Sub New(ByVal p_sch As Schema.SupervisingManager, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub 'New

        Public Sub New()
            MyBase.New()
        End Sub

#End Region ' "Constructors "

#Region " Field Lookup and Value Classes "

        ''' <summary>
        ''' Builds the column-position map for the current table. CurrentRow and GetRowValues hand
        ''' this map to every FieldValueClass they create, so it must have run before either is
        ''' used.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As DataRow)
                ' The base stores the row first, then the wrapper is replaced. Values therefore
                ' follows the last row assigned, while a wrapper fetched earlier keeps pointing at
                ' its old row.
                MyBase.CurrentRow = value
                ' With no row, Values returns Nothing rather than a wrapper around a null row.
                If (value Is Nothing) Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property

        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property
        Private m_values As FieldValueClass
        Private m_pos As FieldPositionClass

        ''' <summary>
        ''' Wraps an arbitrary row with this helper's positions and leaves CurrentRow unchanged.
        ''' Lookups are purely by index, so the row must share the column layout of the table the
        ''' positions came from.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function

        ''' <summary>
        ''' Holds one integer column position per field, computed once at construction and read by
        ''' FieldValueClass on every access.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of SupervisingManager)
            Friend Sub New(ByVal p_parent As SupervisingManager)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub

            Private Sub SetPositionValues()
                ' With no table there is nothing to look up, so every position keeps its Integer
                ' default of 0.
                If (Me.Parent.Table Is Nothing) Then
                    Return
                End If

                ' Each schema field goes through SchemaRef.Fn and then GetColumnPosition to get
                ' its position in the parent's table. Adding a field needs a line here, a Pos
                ' property below and an accessor in FieldValueClass.
                Me.m_posGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.SupervisingManager.Fields.GUID, False))
                Me.m_posSupervisingManagerName = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.SupervisingManager.Fields.Supervising_Manager_Name, False))
                Me.m_posSubscriberGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.SupervisingManager.Fields.SubscriberGUID, False))
                Me.m_posLimitBySite = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.SupervisingManager.Fields.Limit_By_Site, False))
                Me.m_posLimitByOrganization = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.SupervisingManager.Fields.Limit_By_Organization, False))
                Me.m_posLimitBillingDetailByOrganization = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.SupervisingManager.Fields.Limit_Billing_Detail_By_Organization, False))
                Me.m_posLimitByAccount = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.SupervisingManager.Fields.Limit_By_Account, False))
            End Sub
            Private m_posLimitBillingDetailByOrganization As Integer
            Public ReadOnly Property PosLimitBillingDetailByOrganization() As Integer
                Get
                    Return Me.m_posLimitBillingDetailByOrganization
                End Get
            End Property
            Private m_posLimitByAccount As Integer
            Public ReadOnly Property PosLimitByAccount() As Integer
                Get
                    Return Me.m_posLimitByAccount
                End Get
            End Property
            Private m_posGUID As Integer
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return Me.m_posGUID
                End Get
            End Property
            Private m_posSupervisingManagerName As Integer
            Public ReadOnly Property PosSupervisingManagerName() As Integer
                Get
                    Return Me.m_posSupervisingManagerName
                End Get
            End Property

            Private m_posSubscriberGUID As Integer
            Public ReadOnly Property PosSubscriberGUID() As Integer
                Get
                    Return m_posSubscriberGUID
                End Get
            End Property

            Private m_posLimitBySite As Integer
            Public ReadOnly Property PosLimitBySite() As Integer
                Get
                    Return Me.m_posLimitBySite
                End Get
            End Property
            Private m_posLimitByOrganization As Integer
            Public ReadOnly Property PosLimitByOrganization() As Integer
                Get
                    Return Me.m_posLimitByOrganization
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Typed view over one DataRow. Getters cast the stored object and setters write straight
        ''' into the row, so a change lands in the DataRow at once.
        ''' </summary>
        Public Class FieldValueClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            ''' <summary>
            ''' Treated as a required column: DirectCast throws InvalidCastException if the cell
            ''' holds DBNull.
            ''' </summary>
            Public Property GUID() As Guid
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(value As Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property
            ''' <summary>
            ''' Read with CType and written as given, with no mapping between empty text and DBNull,
            ''' unlike SubscriberGUID below.
            ''' </summary>
            Public Property SupervisingManagerName() As String
                Get
                    Return CType(m_drCurrent(m_pos.PosSupervisingManagerName), String)
                End Get
                Set(ByVal value As String)
                    m_drCurrent(m_pos.PosSupervisingManagerName) = value
                End Set
            End Property

            ''' <summary>
            ''' Maps DBNull and Guid.Empty to each other. Setting Guid.Empty stores DBNull, so a
            ''' later read returns Guid.Empty again and an all-zero Guid is never written to the
            ''' column.
            ''' </summary>
            Public Property SubscriberGUID As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosSubscriberGUID) Then
                        Return Guid.Empty
                    End If

                    Return DirectCast(m_drCurrent(m_pos.PosSubscriberGUID), Guid)
                End Get
                Set(ByVal p_value As Guid)
                    If p_value = Guid.Empty Then
                        m_drCurrent(m_pos.PosSubscriberGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSubscriberGUID) = p_value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' All four Limit flags follow this pattern: a DirectCast to Boolean that needs a
            ''' non-null cell, and a setter that stores the Boolean unchanged.
            ''' </summary>
            Public Property LimitBySite() As Boolean
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosLimitBySite), Boolean)
                End Get
                Set(ByVal value As Boolean)
                    m_drCurrent(m_pos.PosLimitBySite) = value
                End Set
            End Property
            Public Property LimitByOrganization() As Boolean
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosLimitByOrganization), Boolean)
                End Get
                Set(ByVal value As Boolean)
                    m_drCurrent(m_pos.PosLimitByOrganization) = value
                End Set
            End Property


            Public Property LimitBillingDetailByOrganization() As Boolean
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosLimitBillingDetailByOrganization), Boolean)
                End Get
                Set(ByVal value As Boolean)
                    m_drCurrent(m_pos.PosLimitBillingDetailByOrganization) = value
                End Set
            End Property

            Public Property LimitByAccount() As Boolean
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosLimitByAccount), Boolean)
                End Get
                Set(ByVal value As Boolean)
                    m_drCurrent(m_pos.PosLimitByAccount) = value
                End Set
            End Property


            ''' <summary>
            ''' Set only by the constructor, so a wrapper stays bound to one row and one position
            ''' map for its whole life.
            ''' </summary>
            Private m_pos As FieldPositionClass
            Private m_drCurrent As DataRow

        End Class

#End Region ' "Field Lookup and Value Classes "

    End Class 'Class SupervisingManager

End Namespace
