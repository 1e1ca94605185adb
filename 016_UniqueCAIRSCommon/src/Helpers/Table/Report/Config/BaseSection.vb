' Wraps a DataTable of report-configuration sections as a generic typed helper. The schema type S
' derives from BaseBillingReportConfigurationSection. Once a table is set, FieldPositionClass
' resolves each schema field to a column index. FieldValueClass then reads and writes a single
' DataRow through those cached indexes, turning DBNull into defaults or Nothing. Assigning
' CurrentRow rebuilds the shared Values wrapper through the overridable GetRowValues, so a derived
' helper can return a richer value class. All wrappers hold the same FieldPositionClass, so the
' map must exist before a row is wrapped.
Imports Unique.CAIRS.Common.Schema
Imports WelbeNex

Namespace Helpers.Table.Report.Config
    ''' <summary>
    ''' The New constraint and the BaseBillingReportConfigurationSection bound on S let
    ''' FieldPositionClass read the common report fields and the billing-cycle field from the same
    ''' SchemaRef.
    ''' </summary>
    Public MustInherit Class BaseSection(Of S As {BaseBillingReportConfigurationSection, New})
        Inherits TableHelperBase(Of S)
        Public Sub New(ByVal p_drData As DataRow)
            ' Passes the row's owning table to the row-plus-table constructor, so the row and
            ' table given to the base always agree; a Nothing row throws NullReferenceException
            ' here.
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
            ' Assigned only after the table constructor has finished, so the overridden setter
            ' builds its value wrapper with the table already in place.
            Me.CurrentRow = p_drData
        End Sub
        Public Sub New(ByVal p_sch As S, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Overrides the base helper's table-initialization hook. Each call builds a fresh position
        ''' map against the current table and replaces the previous one.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

#Region " CurrentRow Property Override "
        ''' <summary>
        ''' Besides storing the row in the base helper, the setter keeps m_values in step with it,
        ''' so Values always describes the current row.
        ''' </summary>
        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As DataRow)
                MyBase.CurrentRow = value
                ' A Nothing row clears Values, so callers must check Values for Nothing before
                ' reading fields from it.
                If value Is Nothing Then
                    m_values = Nothing
                Else : m_values = GetRowValues(value)
                End If
            End Set
        End Property
#End Region '  CurrentRow Property Override

#Region " Methods to Access Values "
        ''' <summary>
        ''' Nothing until a row has been assigned to CurrentRow; after that it is the wrapper built
        ''' by the CurrentRow setter.
        ''' </summary>
        Public ReadOnly Property Values As FieldValueClass
            Get
                Return m_values
            End Get
        End Property
        ''' <summary>
        ''' Each call creates a new wrapper that shares this helper's position map, and its setters
        ''' write straight into p_drData. BillingReportBody and BillingReportHeaderRow override it
        ''' to return their derived value classes.
        ''' </summary>
        Public Overridable Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim l As New List(Of FieldValueClass)
            ' With no table bound, an empty list is returned instead of Nothing.
            If Table Is Nothing Then Return l
            Dim dr As DataRow
            ' Every row in Table.Rows is wrapped, whatever its RowState, in the table's own row
            ' order.
            For Each dr In Me.Table.Rows
                l.Add(GetRowValues(dr))
            Next
            Return l
        End Function
#End Region '  Methods to Access Values

#Region " Fields Position (internal class) "
        ''' <summary>
        ''' Maps each section field to its column index once, so the value wrappers can index the
        ''' DataRow by position on every access.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of BaseSection(Of S))
            Friend Sub New(ByVal p_parent As BaseSection(Of S))
                MyBase.New(p_parent)
                ' Positions are resolved right away in the constructor, so they match the table's
                ' columns at this moment; later column changes need a new map.
                SetPositionValues()
            End Sub
            Private Sub SetPositionValues()
                ' With no table, every position keeps the Integer default of 0.
                If Parent.Table Is Nothing Then Exit Sub
                Dim p As S = Parent.SchemaRef
                ' The common report fields are looked up by name through the schema's FnBase and
                ' then converted to column indexes.
                m_posGUID = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.GUID))
                m_posBillingReportGUID = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.ReportConfigurationGUID))
                m_posPosition = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.Position))
                m_posElementType = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.Element_Type))
                m_posElementDataField = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.Element_Data_Field))
                m_posText = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.Text))
                m_posTextAndDataOutputOption = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.Text_And_Data_Output_Option))
                m_posFontName = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.Font_Name))
                m_posFontSize = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.Font_Size))
                m_posFontStyle = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.Font_Style))
                m_posBeginIncludeDate = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.Begin_Include_Date))
                m_posEndIncludeDate = GetColumnPosition(p.FnBase(BaseReportConfigurationSection.BaseFields.End_Include_Date))
                ' Unlike the lines above, the billing-cycle column name comes from the schema's
                ' indexer with a BaseBillFields value instead of FnBase.
                m_posIncludeForBillingCycleGUID = GetColumnPosition(p(BaseBillingReportConfigurationSection.BaseBillFields.IncludeForBillingCycleGUID))
            End Sub

            ''' <summary>
            ''' Each Pos property exposes a resolved index that FieldValueClass uses as a DataRow
            ''' item position.
            ''' </summary>
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property
            Public ReadOnly Property PosBillingReportGUID() As Integer
                Get
                    Return m_posBillingReportGUID
                End Get
            End Property
            Public ReadOnly Property PosPosition() As Integer
                Get
                    Return m_posPosition
                End Get
            End Property
            Public ReadOnly Property PosElementType() As Integer
                Get
                    Return m_posElementType
                End Get
            End Property
            Public ReadOnly Property PosElementDataField() As Integer
                Get
                    Return m_posElementDataField
                End Get
            End Property
            Public ReadOnly Property PosText() As Integer
                Get
                    Return m_posText
                End Get
            End Property
            Public ReadOnly Property PosTextAndDataOutputOption() As Integer
                Get
                    Return m_posTextAndDataOutputOption
                End Get
            End Property
            Public ReadOnly Property PosFontName() As Integer
                Get
                    Return m_posFontName
                End Get
            End Property
            Public ReadOnly Property PosFontSize() As Integer
                Get
                    Return m_posFontSize
                End Get
            End Property
            Public ReadOnly Property PosFontStyle() As Integer
                Get
                    Return m_posFontStyle
                End Get
            End Property
            Public ReadOnly Property PosBeginIncludeDate() As Integer
                Get
                    Return m_posBeginIncludeDate
                End Get
            End Property
            Public ReadOnly Property PosEndIncludeDate() As Integer
                Get
                    Return m_posEndIncludeDate
                End Get
            End Property

            Public ReadOnly Property PosIncludeForBillingCycleGUID() As Integer
                Get
                    Return m_posIncludeForBillingCycleGUID
                End Get
            End Property

            ''' <summary>
            ''' Protected so that derived position maps can reach them; they stay at 0 until
            ''' SetPositionValues assigns them.
            ''' </summary>
            Protected m_posGUID As Integer
            Protected m_posBillingReportGUID As Integer
            Protected m_posPosition As Integer
            Protected m_posElementType As Integer
            Protected m_posElementDataField As Integer
            Protected m_posText As Integer
            Protected m_posTextAndDataOutputOption As Integer
            Protected m_posFontName As Integer
            Protected m_posFontSize As Integer
            Protected m_posFontStyle As Integer
            Protected m_posBeginIncludeDate As Integer
            Protected m_posEndIncludeDate As Integer
            Protected m_posIncludeForBillingCycleGUID As Integer
        End Class
#End Region '  Fields Position (internal class)

#Region " Current Row Values (internal class) "
        ''' <summary>
        ''' Gives a typed view over a single DataRow. It holds a reference to the row, so reads
        ''' always show the row's current content and writes change the row itself. Nullable columns
        ''' map both ways: DBNull reads as a default or Nothing, and writing that default stores
        ''' DBNull.
        ''' </summary>
        Public Class FieldValueClass
            Implements ISectionFieldValueClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub
#Region " Properties "
            Public Property GUID() As System.Guid Implements ISectionFieldValueClass.GUID
                Get
                    ' There is no DBNull check, so a null GUID column makes this CType throw
                    ' InvalidCastException; the column is treated as required.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal value As System.Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property

            Public Property ReportConfigurationGUID() As System.Guid Implements ISectionFieldValueClass.ReportConfigurationGUID
                Get
                    ' Required like GUID: a DBNull value throws on the cast rather than returning
                    ' Guid.Empty.
                    Return CType(m_drCurrent(m_pos.PosBillingReportGUID), Guid)
                End Get
                Set(ByVal value As System.Guid)
                    m_drCurrent(m_pos.PosBillingReportGUID) = value
                End Set
            End Property


            Public Property Position() As Integer Implements ISectionFieldValueClass.Position
                Get
                    ' DirectCast needs a boxed Integer exactly. A column of another numeric type,
                    ' or DBNull, throws InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosPosition), Integer)
                End Get
                Set(ByVal value As Integer)
                    m_drCurrent(m_pos.PosPosition) = value
                End Set
            End Property


            ''' <summary>
            ''' Raw Int16 store for the element-type column. CommonElementType and the derived
            ''' classes' enum properties all read and write through it, so they share one column
            ''' value.
            ''' </summary>
            Protected Property ElementType As Int16 Implements ISectionFieldValueClass.ElementType
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosElementType), Int16)
                End Get
                Set(ByVal value As Int16)
                    m_drCurrent(m_pos.PosElementType) = value
                End Set
            End Property

            ''' <summary>
            ''' Reads the same Int16 column as CommonReportElementType. The number is unchanged, so
            ''' which enum member appears depends only on which property reads it.
            ''' </summary>
            Public Property CommonElementType As DTO.Table.BaseReportConfigurationSection.CommonReportElementType Implements ISectionFieldValueClass.CommonElementType
                Get
                    Return ElementType
                End Get
                Set(ByVal value As DTO.Table.BaseReportConfigurationSection.CommonReportElementType)
                    ElementType = value
                End Set
            End Property


            Public Property ElementDataField() As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField? Implements ISectionFieldValueClass.ElementDataField
                Get
                    ' DBNull becomes Nothing; otherwise the value is unboxed as Int16 first and
                    ' then converted to the enum, so the column must hold Int16.
                    If m_drCurrent.IsNull(m_pos.PosElementDataField) Then Return _
                        Nothing
                    Return CType(CType(m_drCurrent(m_pos.PosElementDataField), Int16), DTO.Table.BaseBillingReportConfigurationSection.ElementDataField)
                End Get
                Set(ByVal value As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField?)
                    ' Writes the enum as Int16 to match the getter's unboxing; an empty nullable
                    ' clears the column to DBNull.
                    If value.HasValue Then m_drCurrent(m_pos.PosElementDataField) = CType(value.Value, Int16) _
                    Else m_drCurrent(m_pos.PosElementDataField) = DBNull.Value
                End Set
            End Property

            Public Property Text() As String Implements ISectionFieldValueClass.Text
                Get
                    ' DBNull reads as String.Empty, so callers never receive Nothing here.
                    If m_drCurrent.IsNull(m_pos.PosText) Then Return String.Empty Else Return _
                        m_drCurrent(m_pos.PosText).ToString
                End Get
                Set(ByVal value As String)
                    ' VB string comparison treats Nothing as equal to String.Empty, so both
                    ' Nothing and empty text store DBNull, which reads back as String.Empty.
                    If value <> String.Empty Then m_drCurrent(m_pos.PosText) = value Else m_drCurrent(m_pos.PosText) = DBNull.Value
                End Set
            End Property

            Public Property TextAndDataOutputOption() As Unique.DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption Implements ISectionFieldValueClass.TextAndDataOutputOption
                Get
                    ' A DBNull column reads as Text_Space_Data, which makes that member the
                    ' effective default; the setter never writes DBNull.
                    If m_drCurrent.IsNull(m_pos.PosTextAndDataOutputOption) Then Return _
                        Unique.DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption.Text_Space_Data
                    Return CType(m_drCurrent(m_pos.PosTextAndDataOutputOption), Unique.DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption)
                End Get
                Set(ByVal value As Unique.DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption)
                    ' The enum is narrowed to Byte for storage, so an underlying value above 255
                    ' throws OverflowException at CByte.
                    m_drCurrent(m_pos.PosTextAndDataOutputOption) = CByte(value)
                End Set
            End Property

            Public Property FontName() As String Implements ISectionFieldValueClass.FontName
                Get
                    ' Follows the same convention as Text: DBNull reads as String.Empty.
                    If m_drCurrent.IsNull(m_pos.PosFontName) Then Return String.Empty Else Return _
                        m_drCurrent(m_pos.PosFontName).ToString
                End Get
                Set(ByVal value As String)
                    ' Nothing or empty font names store DBNull.
                    If value <> String.Empty Then m_drCurrent(m_pos.PosFontName) = value Else m_drCurrent(m_pos.PosFontName) =
                        DBNull.Value
                End Set
            End Property

            Public Property FontSize() As Single? Implements ISectionFieldValueClass.FontSize
                Get
                    ' A missing size reads as Nothing, not 0.
                    If m_drCurrent.IsNull(m_pos.PosFontSize) Then Return Nothing
                    ' DirectCast requires the column to hold a boxed Single; a Double value would
                    ' throw InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosFontSize), Single)
                End Get
                Set(ByVal value As Single?)
                    If value.HasValue Then m_drCurrent(m_pos.PosFontSize) = value.Value Else m_drCurrent(m_pos.PosFontSize) =
                        DBNull.Value
                End Set
            End Property

            Public Property FontStyle() As Drawing.FontStyle Implements ISectionFieldValueClass.FontStyle
                Get
                    ' DBNull reads as Regular, the flag value 0.
                    If m_drCurrent.IsNull(m_pos.PosFontStyle) Then Return Drawing.FontStyle.Regular
                    Return CType(m_drCurrent(m_pos.PosFontStyle), Drawing.FontStyle)
                End Get
                Set(ByVal value As Drawing.FontStyle)
                    ' Regular is stored as DBNull, so it round-trips with the getter. Other
                    ' combinations are stored as Short; for example Bold Or Italic is 1 + 2 = 3,
                    ' which is stored as 3 and reads back as both flags.
                    If value = Drawing.FontStyle.Regular Then m_drCurrent(m_pos.PosFontStyle) = DBNull.Value Else _
                        m_drCurrent(m_pos.PosFontStyle) = CShort(value)
                End Set
            End Property

            Public Property BeginIncludeDate() As DateTime? Implements ISectionFieldValueClass.BeginIncludeDate
                Get
                    ' A nullable date bound: DBNull reads as Nothing, and a stored value must be a
                    ' DateTime for DirectCast to succeed.
                    If m_drCurrent.IsNull(m_pos.PosBeginIncludeDate) Then Return Nothing Else Return _
                        DirectCast(m_drCurrent(m_pos.PosBeginIncludeDate), DateTime)
                End Get
                Set(ByVal value As DateTime?)
                    ' Nothing clears the bound to DBNull; any date is written unchanged.
                    If value.HasValue Then m_drCurrent(m_pos.PosBeginIncludeDate) = value.Value Else _
                        m_drCurrent(m_pos.PosBeginIncludeDate) = DBNull.Value
                End Set
            End Property

            Public Property EndIncludeDate() As DateTime? Implements ISectionFieldValueClass.EndIncludeDate
                Get
                    ' Mirrors BeginIncludeDate: DBNull reads as Nothing, and otherwise the value
                    ' must be a DateTime.
                    If m_drCurrent.IsNull(m_pos.PosEndIncludeDate) Then Return Nothing Else Return _
                        DirectCast(m_drCurrent(m_pos.PosEndIncludeDate), DateTime)
                End Get
                Set(ByVal value As DateTime?)
                    ' Nothing stores DBNull; a date is written as given.
                    If value.HasValue Then m_drCurrent(m_pos.PosEndIncludeDate) = value.Value Else _
                         m_drCurrent(m_pos.PosEndIncludeDate) = DBNull.Value
                End Set
            End Property


#End Region '  Properties
            ''' <summary>
            ''' Protected so that the derived billing value classes can reach the billing-cycle
            ''' column through the same row and position map.
            ''' </summary>
            Protected m_drCurrent As DataRow
            Protected m_pos As FieldPositionClass
        End Class
#End Region '  Current Values (internal class)

        ''' <summary>
        ''' Position map shared by every wrapper this helper creates; replaced each time
        ''' AfterTableInitialized runs.
        ''' </summary>
        Protected m_pos As FieldPositionClass
        ''' <summary>
        ''' Wrapper for CurrentRow, kept in step by the CurrentRow setter and Nothing when no row is
        ''' current.
        ''' </summary>
        Protected m_values As FieldValueClass

    End Class
End Namespace
