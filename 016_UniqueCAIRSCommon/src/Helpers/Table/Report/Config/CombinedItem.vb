' Wraps a report-configuration table whose rows hold their own GUID, a master and a sub report
' configuration GUID, and a sort order. Once the table is set, FieldPositionClass resolves those
' four columns to indexes. FieldValueClass then reads and writes one DataRow through them.
' Assigning CurrentRow refreshes Values; GetRowValues and GetAllRowValues build more wrappers that
' share the same position map. Every column is read without a DBNull check, so each is treated as
' required.
Namespace Helpers.Table.Report.Config

    Public Class CombinedItem
        Inherits TableHelperBase(Of Schema.ReportConfigurationCombined)

#Region " Constructors "
        Public Sub New(ByVal p_drData As DataRow)
            ' Passes the row's own table so the row and table can't disagree; a Nothing row throws
            ' NullReferenceException here.
            Me.New(p_drData, p_drData.Table)
        End Sub
        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub
        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub
        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            Me.New(p_dtData)
            ' Set after the table constructor so the setter wraps the row with the table already
            ' in place.
            Me.CurrentRow = p_drData
        End Sub
        Public Sub New(ByVal p_sch As Schema.ReportConfigurationCombined, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
#End Region '  Constructors

        ''' <summary>
        ''' Table-initialization hook: each call rebuilds the position map against the current
        ''' table.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

#Region " CurrentRow Property Override "
        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As DataRow)
                ' Storing the row in the base comes first; the wrapper below is then built on the
                ' same row.
                MyBase.CurrentRow = value
                If value Is Nothing Then
                    ' A Nothing row clears Values, so callers must check it before reading fields.
                    m_values = Nothing
                Else : m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property
#End Region '  CurrentRow Property Override

#Region " Fields Position (internal class) "
        ''' <summary>
        ''' Caches the four column indexes so value access is positional instead of a name lookup
        ''' per read.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of CombinedItem)
            Friend Sub New(ByVal p_parent As CombinedItem)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub
            Private Sub SetPositionValues()
                ' With no table, all four positions stay at the Integer default of 0.
                If Parent.Table Is Nothing Then Exit Sub

                ' Each field name is taken from the schema's Fn and converted to a column index in
                ' the current table.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ReportConfigurationCombined.Fields.GUID))
                m_posMasterReportConfigurationGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ReportConfigurationCombined.Fields.MasterReportConfigurationGUID))
                m_posSubReportConfigurationGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ReportConfigurationCombined.Fields.SubReportConfigurationGUID))
                m_posSortOrder = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ReportConfigurationCombined.Fields.Sort_Order))
            End Sub

            ''' <summary>
            ''' Read-only index accessors used by FieldValueClass as DataRow item positions.
            ''' </summary>
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property
            Public ReadOnly Property PosMasterReportConfigurationGUID() As Integer
                Get
                    Return m_posMasterReportConfigurationGUID
                End Get
            End Property
            Public ReadOnly Property PosSubReportConfigurationGUID() As Integer
                Get
                    Return m_posSubReportConfigurationGUID
                End Get
            End Property
            Public ReadOnly Property PosSortOrder() As Integer
                Get
                    Return m_posSortOrder
                End Get
            End Property

            ''' <summary>
            ''' Filled once by SetPositionValues and never changed afterwards.
            ''' </summary>
            Protected m_posGUID As Integer
            Protected m_posMasterReportConfigurationGUID As Integer
            Protected m_posSubReportConfigurationGUID As Integer
            Protected m_posSortOrder As Integer
        End Class
#End Region '  Fields Position (internal class)

#Region " Current Row Values (internal class) "
        ''' <summary>
        ''' Typed view over one DataRow that keeps a reference to the row, so writes go straight
        ''' into the table's data.
        ''' </summary>
        Public Class FieldValueClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            Public Property GUID() As System.Guid
                Get
                    ' No DBNull handling: a null value makes the Guid cast throw
                    ' InvalidCastException. The same holds for the master and sub GUIDs below.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal value As System.Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property
            Public Property MasterReportConfigurationGUID As System.Guid
                Get
                    Return CType(m_drCurrent(m_pos.PosMasterReportConfigurationGUID), Guid)
                End Get
                Set(value As System.Guid)
                    m_drCurrent(m_pos.PosMasterReportConfigurationGUID) = value
                End Set
            End Property
            Public Property SubReportConfigurationGUID As System.Guid
                Get
                    Return CType(m_drCurrent(m_pos.PosSubReportConfigurationGUID), Guid)
                End Get
                Set(value As System.Guid)
                    m_drCurrent(m_pos.PosSubReportConfigurationGUID) = value
                End Set
            End Property
            Public Property SortOrder As Integer
                Get
                    ' DirectCast requires a boxed Integer, so a sort-order column of another
                    ' numeric type, or DBNull, throws InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosSortOrder), Integer)
                End Get
                Set(value As Integer)
                    m_drCurrent(m_pos.PosSortOrder) = value
                End Set
            End Property

            ''' <summary>
            ''' Private, so this class has no derived value classes that reach the row directly.
            ''' </summary>
            Private m_drCurrent As DataRow
            Private m_pos As FieldPositionClass
        End Class
#End Region '  Current Values (internal class)

#Region " Methods to Access Values "
        ''' <summary>
        ''' Nothing until CurrentRow has been assigned a row.
        ''' </summary>
        Public ReadOnly Property Values As FieldValueClass
            Get
                Return m_values
            End Get
        End Property
        ''' <summary>
        ''' Creates a new wrapper on each call; it does not change CurrentRow or Values.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim l As New List(Of FieldValueClass)
            ' An unbound helper returns an empty list rather than Nothing.
            If Table Is Nothing Then Return l
            Dim dr As DataRow
            For Each dr In Me.Table.Rows
                ' Deleted rows are skipped, since reading their current values throws.
                If dr.RowState = DataRowState.Deleted Then Continue For
                l.Add(GetRowValues(dr))
            Next
            Return l
        End Function

#End Region '  Methods to Access Values

        ''' <summary>
        ''' Position map shared by all wrappers from this helper, replaced whenever
        ''' AfterTableInitialized runs.
        ''' </summary>
        Private m_pos As FieldPositionClass
        Private m_values As FieldValueClass

    End Class

End Namespace
