' Wraps the main report-configuration table: a GUID, report name, system category, separation
' option and portal flag for each row. After the table is set, FieldPositionClass resolves these
' five columns to indexes. FieldValueClass then reads and writes a DataRow through those indexes.
' The two enum columns are stored as Byte, and none of the accessors check for DBNull. Assigning
' CurrentRow refreshes Values, while GetRowValues and GetAllRowValues create more wrappers over
' the same map.
Namespace Helpers.Table.Report.Config

    Public Class Main
        Inherits TableHelperBase(Of Schema.ReportConfigurationMain)

#Region " Constructors "
        Public Sub New(ByVal p_drData As DataRow)
            ' Uses the row's owning table, so the later CurrentRow assignment targets a row of
            ' that table; a Nothing row throws NullReferenceException.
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
            ' Assigned after the table constructor completes so the setter builds its wrapper with
            ' the table in place.
            Me.CurrentRow = p_drData
        End Sub
        Public Sub New(ByVal p_sch As Schema.ReportConfigurationMain, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
#End Region '  Constructors

        ''' <summary>
        ''' Table-initialization hook; each call replaces the position map so indexes match the
        ''' current table's columns.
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
                ' The base stores the row first; m_values is then rebuilt, or cleared for Nothing,
                ' so Values matches CurrentRow.
                MyBase.CurrentRow = value
                If value Is Nothing Then
                    m_values = Nothing
                Else : m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property
#End Region '  CurrentRow Property Override

#Region " Fields Position (internal class) "
        ''' <summary>
        ''' Holds the five resolved column indexes that every FieldValueClass of this helper shares.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of Main)
            Friend Sub New(ByVal p_parent As Main)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub
            Private Sub SetPositionValues()
                ' Without a table, each position keeps the Integer default of 0.
                If Parent.Table Is Nothing Then Exit Sub
                ' Field names come from the schema's Fn and are turned into indexes of the current
                ' table's columns.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.GUID))
                m_posReportName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.Report_Name))
                m_posSystemCategory = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.System_Category))
                m_posReportSeparationOption = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.Report_Separation_Option))
                m_posGenerateForPortal = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ReportConfigurationMain.Fields.Generate_For_Portal))
            End Sub

            ''' <summary>
            ''' Index accessors consumed by FieldValueClass as DataRow item positions.
            ''' </summary>
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property
            Public ReadOnly Property PosReportName() As Integer
                Get
                    Return m_posReportName
                End Get
            End Property
            Public ReadOnly Property PosSystemCategory() As Integer
                Get
                    Return m_posSystemCategory
                End Get
            End Property
            Public ReadOnly Property PosReportSeparationOption() As Integer
                Get
                    Return m_posReportSeparationOption
                End Get
            End Property
            Public ReadOnly Property PosGenerateForPortal() As Integer
                Get
                    Return m_posGenerateForPortal
                End Get
            End Property
            ''' <summary>
            ''' Set only by SetPositionValues; protected so that a derived map could reach them.
            ''' </summary>
            Protected m_posGUID As Integer
            Protected m_posReportName As Integer
            Protected m_posSystemCategory As Integer
            Protected m_posReportSeparationOption As Integer
            Protected m_posGenerateForPortal As Integer
        End Class
#End Region '  Fields Position (internal class)

#Region " Current Row Values (internal class) "
        ''' <summary>
        ''' Typed view over one DataRow. It keeps a reference instead of a copy, so values always
        ''' reflect the row and setters change it in place.
        ''' </summary>
        Public Class FieldValueClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            Public Property GUID() As System.Guid
                Get
                    ' Required column: DBNull makes the Guid cast throw InvalidCastException.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal value As System.Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property

            Public Property ReportName() As String
                Get
                    ' DirectCast to String throws InvalidCastException on DBNull, so a report name
                    ' must be present for reads to work.
                    Return DirectCast(m_drCurrent(m_pos.PosReportName), String)
                End Get
                Set(ByVal value As String)
                    m_drCurrent(m_pos.PosReportName) = value
                End Set
            End Property
            Public Property SystemCategory() As Schema.ReportConfigurationMain.SystemCategory
                Get
                    ' The stored Byte is converted to the enum; DBNull throws rather than mapping
                    ' to a default member.
                    Return CType(m_drCurrent(m_pos.PosSystemCategory), Schema.ReportConfigurationMain.SystemCategory)
                End Get
                Set(ByVal value As Schema.ReportConfigurationMain.SystemCategory)
                    ' Narrowed to Byte for storage, so an underlying enum value outside 0 to 255
                    ' throws OverflowException.
                    m_drCurrent(m_pos.PosSystemCategory) = CByte(value)

                End Set
            End Property

            Public Property ReportSeparationOption() As Schema.ReportConfigurationMain.ReportSeparationOption
                Get
                    ' Read like SystemCategory: the stored Byte becomes the enum, and a null
                    ' column throws.
                    Return CType(m_drCurrent(m_pos.PosReportSeparationOption), Schema.ReportConfigurationMain.ReportSeparationOption)
                End Get
                Set(ByVal value As Schema.ReportConfigurationMain.ReportSeparationOption)
                    ' Also stored as Byte through CByte, so the column type and the enum's range
                    ' must agree.
                    m_drCurrent(m_pos.PosReportSeparationOption) = CByte(value)

                End Set
            End Property

            Public Property GenerateForPortal() As Boolean
                Get
                    ' DirectCast needs a boxed Boolean, so a numeric or DBNull value throws
                    ' InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosGenerateForPortal), Boolean)
                End Get
                Set(value As Boolean)
                    m_drCurrent(m_pos.PosGenerateForPortal) = value
                End Set
            End Property

            ''' <summary>
            ''' Exposes the wrapped row itself, for callers that need row state or columns that have
            ''' no typed property here.
            ''' </summary>
            Public ReadOnly Property DataRow() As DataRow
                Get
                    Return m_drCurrent
                End Get
            End Property

            Private m_drCurrent As DataRow
            Private m_pos As FieldPositionClass
        End Class
#End Region '  Current Values (internal class)

#Region " Methods to Access Values "
        ''' <summary>
        ''' Nothing until a row has been assigned through CurrentRow.
        ''' </summary>
        Public ReadOnly Property Values As FieldValueClass
            Get
                Return m_values
            End Get
        End Property
        ''' <summary>
        ''' Returns a new wrapper over p_drData that shares this helper's position map and leaves
        ''' CurrentRow unchanged.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim l As New List(Of FieldValueClass)
            Dim dr As DataRow
            ' Wraps every row in Table.Rows in table order, whatever its RowState.
            For Each dr In Me.Table.Rows
                l.Add(GetRowValues(dr))
            Next
            Return l
        End Function

#End Region '  Methods to Access Values

        ''' <summary>
        ''' Position map shared by every wrapper this helper creates; rebuilt by
        ''' AfterTableInitialized.
        ''' </summary>
        Private m_pos As FieldPositionClass
        ''' <summary>
        ''' Wrapper for CurrentRow, or Nothing when no row is current.
        ''' </summary>
        Private m_values As FieldValueClass

    End Class

End Namespace
