' Gives typed access to rows of the work-order and work-center association table through two
' nested helpers. FieldPositionClass resolves each column ordinal when AfterTableInitialized runs.
' FieldValueClass pairs that position object with one DataRow to read and write its columns.
' Setting CurrentRow rebuilds Values for the new row, while GetRowValues and GetAllRowValues wrap
' other rows with the same positions, so several row views can be live at once. A FieldValueClass
' built before any position object exists holds Nothing for positions and fails on its first
' property access.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.WorkOrderMain

Namespace Helpers.Table.WorkOrder
    Public Class WorkCenterAssoc
        Inherits TableHelperBase(Of WorkOrderWorkCenterAssoc)

#Region " Constructors "
        ''' <summary>
        ''' Passes the row's own Table so that the row selects itself. A Nothing row throws
        ''' NullReferenceException while this argument is evaluated, before any other constructor
        ''' runs.
        ''' </summary>
        Public Sub New(p_drData As DataRow)
            Me.New(p_drData, p_drData.Table)
        End Sub
        Public Sub New(p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub
        Public Sub New(p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        ''' <summary>
        ''' Builds the helper over the table, then assigns CurrentRow. That assignment goes through
        ''' the override below and creates Values for the row. The ordinals come from p_dtData, so
        ''' the row must share that table's column layout.
        ''' </summary>
        Public Sub New(p_drData As DataRow, p_dtData As DataTable)
            Me.new(p_dtData)
            Me.CurrentRow = p_drData
        End Sub


        Public Sub New(p_sch As WorkOrderWorkCenterAssoc, p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Position and Values Of Fields "

        ''' <summary>
        ''' m_pos is the one position object handed to every FieldValueClass this helper creates.
        ''' m_values is the view over CurrentRow and is Nothing when no row is selected.
        ''' </summary>
        Private m_pos As FieldPositionClass
        Private m_values As FieldValueClass

        Protected Overrides Sub AfterTableInitialized()
            ' A new FieldPositionClass is made each time this runs. Value objects created earlier
            ' keep a reference to the position object they were given.
            m_pos = New FieldPositionClass(Me)
        End Sub

        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal Value As DataRow)
                ' The base stores the row first, and then Values is rebuilt for it. Assigning
                ' Nothing clears Values, so callers must check Values for Nothing.
                MyBase.CurrentRow = Value
                If Value Is Nothing Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, Value)
                End If
            End Set
        End Property
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property
        ''' <summary>
        ''' Wraps any row with this helper's positions without changing CurrentRow. The ordinals are
        ''' valid only if the row has the same column order as Table.
        ''' </summary>
        Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim lstRows As New List(Of FieldValueClass)

            ' Yields one value object per row in Table.Rows, in table order, and an empty table
            ' yields an empty list. Rows in the Deleted state are included, and reading their
            ' fields raises DeletedRowInaccessibleException.
            For Each dr As DataRow In Me.Table.Rows
                lstRows.Add(GetRowValues(dr))
            Next
            Return lstRows
        End Function
        ''' <summary>
        ''' Holds the ordinal of each association column, resolved once. It exposes them read-only,
        ''' so value objects cannot shift a column after lookup.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits PositionBase(Of WorkCenterAssoc)

            Private m_posGUID As Integer
            Private m_posOrderGUID As Integer
            Private m_posTimeFrame As Integer
            Private m_posWorkCenterGUID As Integer
            Private m_posCurrentStatus As Integer
            Private m_posNotes As Integer
            Private m_posPositionInTimeFrame As Integer
            Private m_posSentToUserGUID As Integer
            Private m_posOptionalStop As Integer
            Private m_posAttnMsg As Integer
            Private m_posIsRequiredInWorkFlow As Integer

            ''' <summary>
            ''' Friend limits creation to this assembly. Positions are resolved immediately in the
            ''' constructor, not when they are first read.
            ''' </summary>
            Friend Sub New(ByVal p_parent As WorkCenterAssoc)
                MyBase.New(p_parent)

                SetPositionValues()
            End Sub


            Private Sub SetPositionValues()
                ' With no parent table every ordinal stays 0, so value objects built on this
                ' instance read the first column for every property.
                If Me.Parent.Table Is Nothing Then Return


                ' Each Fields member becomes a column name through the parent's SchemaRef.Fn and
                ' then an ordinal through the inherited GetColumnPosition.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.GUID))
                m_posOrderGUID = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID))
                m_posTimeFrame = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.Time_Frame))
                m_posWorkCenterGUID = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID))
                m_posCurrentStatus = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.Current_Status))
                m_posNotes = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.Notes))
                m_posPositionInTimeFrame = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.PositionInTimeFrame))
                m_posSentToUserGUID = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID))
                m_posOptionalStop = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.Optional_Stop))
                m_posAttnMsg = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.AttnMsg))
                m_posIsRequiredInWorkFlow = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderWorkCenterAssoc.Fields.IsRequiredInWorkFlow))
            End Sub

            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property
            Public ReadOnly Property PosOrderGUID() As Integer
                Get
                    Return m_posOrderGUID
                End Get
            End Property
            Public ReadOnly Property PosTimeFrame() As Integer
                Get
                    Return m_posTimeFrame
                End Get
            End Property
            Public ReadOnly Property PosWorkCenterGUID() As Integer
                Get
                    Return m_posWorkCenterGUID
                End Get
            End Property
            Public ReadOnly Property PosCurrentStatus() As Integer
                Get
                    Return m_posCurrentStatus
                End Get
            End Property
            Public ReadOnly Property PosNotes() As Integer
                Get
                    Return m_posNotes
                End Get
            End Property
            Public ReadOnly Property PosPositionInTimeFrame() As Integer
                Get
                    Return m_posPositionInTimeFrame
                End Get
            End Property
            Public ReadOnly Property PosSentToUserGUID() As Integer
                Get
                    Return m_posSentToUserGUID
                End Get
            End Property
            Public ReadOnly Property PosOptionalStop() As Integer
                Get
                    Return m_posOptionalStop
                End Get
            End Property
            Public ReadOnly Property PosAttnMsg() As Integer
                Get
                    Return m_posAttnMsg
                End Get
            End Property
            Public ReadOnly Property PosIsRequiredInWorkFlow() As Integer
                Get
                    Return m_posIsRequiredInWorkFlow
                End Get
            End Property
        End Class

        ''' <summary>
        ''' A live view over one DataRow. Nothing is copied: each getter reads the row and each
        ''' setter writes it, so changes show in the table immediately.
        ''' </summary>
        Public Class FieldValueClass

            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            Public Property GUID() As Guid
                Get
                    ' GUID, OrderGUID and WorkCenterGUID are read without a null check. A DBNull
                    ' in any of them throws InvalidCastException.
                    Return m_drCurrent.Item(m_pos.PosGUID)
                End Get
                Set(ByVal Value As Guid)
                    m_drCurrent.Item(m_pos.PosGUID) = Value
                End Set
            End Property

            Public Property OrderGUID() As Guid
                Get
                    Return m_drCurrent.Item(m_pos.PosOrderGUID)
                End Get
                Set(ByVal Value As Guid)
                    m_drCurrent.Item(m_pos.PosOrderGUID) = Value
                End Set
            End Property

            Public Property TimeFrame() As Byte
                Get
                    ' DirectCast needs a boxed Byte, so the column must hold Byte values. A stored
                    ' Int32 or a DBNull throws InvalidCastException.
                    Return DirectCast(m_drCurrent.Item(m_pos.PosTimeFrame), Byte)
                End Get
                Set(ByVal Value As Byte)
                    m_drCurrent.Item(m_pos.PosTimeFrame) = Value
                End Set
            End Property

            Public Property WorkCenterGUID() As Guid
                Get
                    Return m_drCurrent.Item(m_pos.PosWorkCenterGUID)
                End Get
                Set(ByVal Value As Guid)
                    m_drCurrent.Item(m_pos.PosWorkCenterGUID) = Value
                End Set
            End Property

            Public Property CurrentStatus() As CurrentStatus
                Get
                    ' CByte first converts whatever numeric type is stored; for example, an Int32
                    ' 2 becomes Byte 2 and then the CurrentStatus member with value 2. A value
                    ' above 255 raises OverflowException, and DBNull raises InvalidCastException.
                    Return CType(CByte(m_drCurrent.Item(m_pos.PosCurrentStatus)), CurrentStatus)
                End Get
                Set(ByVal Value As CurrentStatus)
                    ' Written as a Byte, the same width the getter converts to before the enum
                    ' cast.
                    m_drCurrent.Item(m_pos.PosCurrentStatus) = CByte(Value)
                End Set
            End Property

            Public Property Notes() As String
                Get
                    ' DBNull reads as String.Empty, and an empty or Nothing value is written as
                    ' DBNull, because VB string equality treats Nothing as "".
                    If m_drCurrent.IsNull(m_pos.PosNotes) Then
                        Return String.Empty
                    Else
                        Return (m_drCurrent.Item(m_pos.PosNotes)).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value = String.Empty Then
                        m_drCurrent.Item(m_pos.PosNotes) = DBNull.Value
                    Else
                        m_drCurrent.Item(m_pos.PosNotes) = Value
                    End If
                End Set
            End Property

            Public Property PositionInTimeFrame() As Byte
                Get
                    ' Same rule as TimeFrame: the column must hold a Byte exactly.
                    Return DirectCast(m_drCurrent.Item(m_pos.PosPositionInTimeFrame), Byte)
                End Get
                Set(ByVal Value As Byte)
                    m_drCurrent.Item(m_pos.PosPositionInTimeFrame) = Value
                End Set
            End Property

            Public Property SentToUserGUID() As Guid
                Get
                    ' Guid.Empty stands for a null column in both directions, so an unassigned row
                    ' reads as Guid.Empty instead of throwing.
                    If m_drCurrent.IsNull(m_pos.PosSentToUserGUID) Then
                        Return Guid.Empty
                    Else
                        Return (m_drCurrent.Item(m_pos.PosSentToUserGUID))
                    End If
                End Get
                Set(ByVal Value As Guid)
                    If Value = Guid.Empty Then
                        m_drCurrent.Item(m_pos.PosSentToUserGUID) = DBNull.Value
                    Else
                        m_drCurrent.Item(m_pos.PosSentToUserGUID) = Value
                    End If
                End Set
            End Property

            Public Property OptionalStop() As Boolean?
                Get
                    ' Three states: True, False, and Nothing for DBNull. Writing Nothing stores
                    ' DBNull, so an unset value stays distinct from False.
                    If m_drCurrent.IsNull(m_pos.PosOptionalStop) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_drCurrent.Item(m_pos.PosOptionalStop), Boolean)
                    End If
                End Get
                Set(ByVal Value As Boolean?)
                    If Value IsNot Nothing AndAlso Value.HasValue Then
                        m_drCurrent.Item(m_pos.PosOptionalStop) = Value.Value
                    Else
                        m_drCurrent.Item(m_pos.PosOptionalStop) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property AttnMsg() As String
                Get
                    ' Same mapping as Notes: DBNull reads as String.Empty, and an empty or Nothing
                    ' value is written as DBNull.
                    If m_drCurrent.IsNull(m_pos.PosAttnMsg) Then
                        Return String.Empty
                    Else
                        Return (m_drCurrent.Item(m_pos.PosAttnMsg)).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value = String.Empty Then
                        m_drCurrent.Item(m_pos.PosAttnMsg) = DBNull.Value
                    Else
                        m_drCurrent.Item(m_pos.PosAttnMsg) = Value
                    End If
                End Set
            End Property

            Public Property IsRequiredInWorkFlow() As Boolean
                Get
                    ' Required column: DirectCast fails with InvalidCastException on DBNull or on
                    ' a non-Boolean stored value.
                    Return DirectCast(m_drCurrent.Item(m_pos.PosIsRequiredInWorkFlow), Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_drCurrent.Item(m_pos.PosIsRequiredInWorkFlow) = Value
                End Set
            End Property

            ''' <summary>
            ''' Both fields are set once in the constructor. m_pos is the position object from the
            ''' outer helper, and m_drCurrent is the row every property acts on.
            ''' </summary>
            Private m_pos As FieldPositionClass
            Private m_drCurrent As DataRow
        End Class

#End Region

    End Class
End Namespace
