' Gives typed, by-position access to the columns of a Schema.TCOMain table held in DataRows. Once
' the table is initialized, FieldPositionClass turns each field into a column position. CurrentRow
' builds a fresh FieldValueClass around each assigned row, and GetRowValues wraps other rows with
' the same map. Several accessors translate between DBNull and a neutral .NET value (Guid.Empty,
' String.Empty, 0). A null cell and that value read the same, and writing the neutral value clears
' the cell.
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.Manager
    Public Class TCO
        Inherits TableHelperBase(Of Schema.TCOMain)

#Region " Constructors "

        ''' <summary>
        ''' The constructor for when all that we have is an individual DataRow
        ''' </summary>
        Public Sub New(ByVal p_drData As DataRow)
            ' Needs a non-null row, since its Table is read to build the helper and the row then
            ' becomes CurrentRow.
            Me.New(p_drData, p_drData.Table)
        End Sub 'New

        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub 'New

        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            ' CurrentRow is assigned only after the table-based constructor has run, so the new
            ' Values wrapper gets the position map produced for that table.
            Me.New(p_dtData)
            Me.CurrentRow = p_drData
        End Sub 'New

        Public Sub New(ByVal p_sch As Schema.TCOMain, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub 'New

        Public Sub New()
            MyBase.New()
        End Sub

#End Region ' "Constructors "

#Region " Field Lookup and Value Classes "

        ''' <summary>
        ''' Builds the position map that every later FieldValueClass receives. It must have run
        ''' before CurrentRow is set or GetRowValues is called, because accessors index rows only
        ''' through this map.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As DataRow)
                ' A new wrapper is created on each assignment. Earlier wrappers stay bound to
                ' their old rows, and assigning Nothing makes Values return Nothing.
                MyBase.CurrentRow = value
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
        ''' Wraps any row with this helper's positions and leaves CurrentRow unchanged. The row must
        ''' have the same column layout as the helper's table, since access is by index only.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function

        ''' <summary>
        ''' Stores one column position per TCOMain field. The positions are computed at construction
        ''' and never recomputed, so a changed table needs a new map.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of TCO)
            Friend Sub New(ByVal p_parent As TCO)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub

            Private Sub SetPositionValues()
                ' Without a table every position keeps the Integer default of 0.
                If (Me.Parent.Table Is Nothing) Then
                    Return
                End If

                ' Each field is resolved independently through SchemaRef.Fn and GetColumnPosition.
                ' A new accessor needs a line here as well as a matching Pos property.
                Me.m_posGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.TCOMain.Fields.GUID, False))
                Me.m_posTelephoneControlOfficerGroup = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.TCOMain.Fields.Telephone_Control_Officer_Group, False))
                Me.m_posJobTitle = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.TCOMain.Fields.Job_Title, False))
                Me.m_posCommandingOfficerGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.TCOMain.Fields.CommandingOfficerGUID, False))
                Me.m_posControlNumberQtyRequested = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.TCOMain.Fields.Control_Number_Qty_Requested, False))


                Me.m_posLimitByOrganization = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.TCOMain.Fields.Limit_By_Organization, False))
                Me.m_posLimitBillingDetailByOrganization = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.TCOMain.Fields.Limit_Billing_Detail_By_Organization, False))
                Me.m_posLimitByAccount = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.TCOMain.Fields.Limit_By_Account, False))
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
            Private m_posTelephoneControlOfficerGroup As Integer
            Public ReadOnly Property PosTelephoneControlOfficerGroup() As Integer
                Get
                    Return Me.m_posTelephoneControlOfficerGroup
                End Get
            End Property


            Private m_posJobTitle As Integer
            Public ReadOnly Property PosJobTitle() As Integer
                Get
                    Return Me.m_posJobTitle
                End Get
            End Property


            Private m_posCommandingOfficerGUID As Integer
            Public ReadOnly Property PosCommandingOfficerGUID() As Integer
                Get
                    Return Me.m_posCommandingOfficerGUID
                End Get
            End Property

            Private m_posControlNumberQtyRequested As Integer
            Public ReadOnly Property PosControlNumberQtyRequested() As Integer
                Get
                    Return Me.m_posControlNumberQtyRequested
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
        ''' Typed view over one DataRow. Every setter writes straight into the row it was built
        ''' with.
        ''' </summary>
        Public Class FieldValueClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            Public Property GUID() As Guid
                Get
                    ' Required column: DirectCast throws InvalidCastException if the cell holds
                    ' DBNull.
                    Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(value As Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property
            ''' <summary>
            ''' No null translation here: the value is read with CType and written unchanged, unlike
            ''' JobTitle below.
            ''' </summary>
            Public Property TelephoneControlOfficerGroup() As String
                Get
                    Return CType(m_drCurrent(m_pos.PosTelephoneControlOfficerGroup), String)
                End Get
                Set(ByVal value As String)
                    m_drCurrent(m_pos.PosTelephoneControlOfficerGroup) = value
                End Set
            End Property

            ''' <summary>
            ''' Empty text and DBNull are treated as the same. A null cell reads as String.Empty,
            ''' and setting String.Empty or Nothing stores DBNull, because VB's &lt;&gt; treats
            ''' Nothing as equal to an empty string. For example, setting "abc" stores "abc", and
            ''' setting "" stores DBNull and reads back "".
            ''' </summary>
            Public Property JobTitle() As String
                Get
                    If (m_drCurrent.IsNull(m_pos.PosJobTitle)) Then
                        Return String.Empty
                    Else
                        ' ToString is used instead of a cast, so a non-string cell is converted
                        ' rather than rejected.
                        Return m_drCurrent(m_pos.PosJobTitle).ToString()
                    End If
                End Get
                Set(ByVal value As String)
                    If (value <> String.Empty) Then
                        m_drCurrent(m_pos.PosJobTitle) = value
                    Else
                        m_drCurrent(m_pos.PosJobTitle) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Guid.Empty and DBNull map to each other in both directions, so an all-zero Guid is
            ''' never stored and a null cell reads as Guid.Empty.
            ''' </summary>
            Public Property CommandingOfficerGUID() As Guid
                Get
                    If (m_drCurrent.IsNull(m_pos.PosCommandingOfficerGUID)) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosCommandingOfficerGUID), Guid)
                    End If
                End Get
                Set(ByVal value As Guid)
                    If (value = Guid.Empty) Then
                        m_drCurrent(m_pos.PosCommandingOfficerGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosCommandingOfficerGUID) = value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Zero and null are the same here. Setting 5 stores 5 and reads 5, while setting 0
            ''' stores DBNull and reads 0. CInt converts whatever numeric type the cell holds,
            ''' unlike the DirectCast used for the other columns.
            ''' </summary>
            Public Property ControlNumberQtyRequested() As Integer
                Get
                    If m_drCurrent.IsNull(m_pos.PosControlNumberQtyRequested) Then
                        Return 0
                    End If

                    Return CInt(m_drCurrent(m_pos.PosControlNumberQtyRequested))
                End Get
                Set(value As Integer)
                    If value = 0 Then
                        m_drCurrent(m_pos.PosControlNumberQtyRequested) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosControlNumberQtyRequested) = value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' The three Limit flags need non-null Boolean cells: DirectCast throws on DBNull, and
            ''' each setter stores the value as given.
            ''' </summary>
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
            ''' Assigned only in the constructor. All reads and writes go through this row and this
            ''' position map.
            ''' </summary>
            Private m_pos As FieldPositionClass
            Private m_drCurrent As DataRow

        End Class

#End Region ' "Field Lookup and Value Classes "

    End Class 'Class TCO

End Namespace
