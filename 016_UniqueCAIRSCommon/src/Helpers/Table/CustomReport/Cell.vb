' Wraps rows of a custom report template cell table in typed properties. The AfterTableInitialized
' override builds a FieldPositionClass that resolves each schema field to a column ordinal once.
' Every FieldValueClass built afterwards reads and writes one DataRow through those cached
' ordinals. Setting CurrentRow rebuilds the Values wrapper for the selected row, while
' GetRowValues wraps any other row without moving the current one. The value accessors translate
' between DBNull and defaults such as String.Empty, Guid.Empty, a multiplier of 1 and a font size
' of 8.
Namespace Helpers.Table.CustomReport

    ''' <summary>
    ''' Helper class for Tables.
    ''' </summary>
    Public Class Cell
        Inherits TableHelperBase(Of Schema.CustomReportTemplateCell)

        ''' <summary>
        ''' Constructor using a datarow as data source.
        ''' </summary>
        ''' <param name="p_drData">The DataRow containing the table to be used.</param>
        Public Sub New(p_drData As DataRow)
            ' Delegates to the (row, table) constructor using the row's own table. The row must
            ' not be Nothing, because reading p_drData.Table on Nothing throws a
            ' NullReferenceException before any base setup runs.
            MyClass.New(p_drData, p_drData.Table)
        End Sub

        ''' <summary>
        ''' Constructor using a datatable as data source.
        ''' </summary>
        ''' <param name="p_dtData">The datatable containing the table to be used.</param>
        Public Sub New(p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub

        ''' <summary>
        ''' Constructor using a dataset as data source.
        ''' </summary>
        ''' <param name="p_ds">The dataset containing the table to be used.</param>
        Public Sub New(p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        ''' <summary>
        ''' Constructor using a datarow as data source.
        ''' </summary>
        ''' <param name="p_drData">The DataRow containing the table to be used.</param>
        ''' <param name="p_dtData">The datatable containing the table to be used.</param>
        Public Sub New(p_drData As DataRow, p_dtData As DataTable)
            ' The table constructor runs before CurrentRow is assigned. The setter builds a
            ' FieldValueClass that keeps whatever m_pos reference exists at that moment.
            Me.New(p_dtData)
            Me.CurrentRow = p_drData
        End Sub

        ''' <summary>
        ''' Constructor using a datatable as data source.
        ''' </summary>
        ''' <param name="p_sch">The schema of the table.</param>
        ''' <param name="p_dtData">The datatable containing the table to be used.</param>
        Public Sub New(p_sch As Schema.CustomReportTemplateCell, p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        ''' <summary>
        ''' Constructor without any datasource specified.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Rebuilds the ordinal cache whenever the base signals that the table is initialised.
        ''' Wrappers made earlier keep their old FieldPositionClass, so after a table change they
        ''' must be obtained again through CurrentRow or GetRowValues.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

        Public Overrides Property CurrentRow() As System.Data.DataRow
            Get
                Return MyBase.CurrentRow
            End Get

            Set(p_val As System.Data.DataRow)
                ' The base row is stored first and the wrapper is rebuilt from it. After a
                ' successful set, Values wraps the row just assigned. Assigning Nothing clears
                ' Values instead of leaving a wrapper over the previous row.
                MyBase.CurrentRow = p_val

                If p_val Is Nothing Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, p_val)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Wrapper for the current row. It is Nothing until CurrentRow is given a row, and again
        ''' after CurrentRow is set to Nothing.
        ''' </summary>
        Private m_values As FieldValueClass
        ''' <summary>
        ''' Access to the field values
        ''' </summary>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                ' Callers must allow for Nothing when no row is selected.
                Return m_values
            End Get
        End Property


        ''' <summary>
        ''' Wraps any row with this helper's cached ordinals without touching CurrentRow or Values.
        ''' The positions are column indexes, so the row must come from a table with the same column
        ''' layout as the one they were resolved against. A Nothing row is accepted here and only
        ''' fails when a property is used.
        ''' </summary>
        Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function

        ''' <summary>
        ''' Column ordinals shared by Values and by every wrapper returned from GetRowValues. It is
        ''' assigned only in AfterTableInitialized.
        ''' </summary>
        Private m_pos As FieldPositionClass

        ''' <summary>
        ''' Holds one integer column ordinal per cell field, resolved from the parent's schema and
        ''' table. FieldValueClass uses these to index DataRow.Item by ordinal on every access.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Utilities.IClsDataDefinition).PositionBase(Of Cell)


            Friend Sub New(p_parent As Cell)
                MyBase.New(p_parent)

                ' Positions are resolved immediately, so they reflect the parent's table as it is
                ' when this instance is created.
                SetPositionValues()
            End Sub

            Private Sub SetPositionValues()
                ' With no table there is nothing to resolve, and every position stays at the
                ' Integer default of 0. A wrapper built then reads and writes column 0 for every
                ' field.
                If Parent.Table Is Nothing Then Return

                ' Each schema field is passed through the parent's SchemaRef.Fn and then
                ' GetColumnPosition, giving the column index that DataRow.Item(Integer) expects.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.GUID, False))
                m_posCustomReportTemplateGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.CustomReportTemplateGUID, False))
                m_posRowGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.RowGUID, False))
                m_posColumnGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.ColumnGUID, False))
                m_posCellText = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Cell_Text, False))
                m_posRelatedTableData = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Related_Table_Data, False))
                m_posRelatedFieldData = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Related_Field_Data, False))
                m_posWorkOrderCustomFieldGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.WorkOrderCustomFieldGUID, False))
                m_posBottomBorderStyle = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Bottom_Border_Style, False))
                m_posRightBorderStyle = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Right_Border_Style, False))
                m_posDataPosition = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Data_Position, False))
                m_posDataCategory = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Data_Category, False))
                m_posSpecialDataValue = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Special_Data_Value, False))
                m_posDataAggregateOption = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Data_Aggregate_Option, False))
                m_posMultiplyBy = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Multiply_By, False))
                m_posFontSize = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Font_Size, False))
                m_posFontBold = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Font_Bold, False))
                m_posFontItalic = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Font_Italic, False))
                m_posFontUnderline = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Font_Underline, False))
                m_posWrapText = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateCell.Fields.Wrap_Text, False))
            End Sub

            ''' <summary>
            ''' Cached ordinals, one per field, exposed read-only through the Pos properties.
            ''' </summary>
            Private m_posGUID As Integer
            Private m_posCustomReportTemplateGUID As Integer
            Private m_posRowGUID As Integer
            Private m_posColumnGUID As Integer
            Private m_posCellText As Integer
            Private m_posRelatedTableData As Integer
            Private m_posRelatedFieldData As Integer
            Private m_posWorkOrderCustomFieldGUID As Integer
            Private m_posBottomBorderStyle As Integer
            Private m_posRightBorderStyle As Integer
            Private m_posDataPosition As Integer
            Private m_posDataCategory As Integer
            Private m_posSpecialDataValue As Integer
            Private m_posDataAggregateOption As Integer

            Private m_posMultiplyBy As Integer
            Private m_posFontSize As Integer
            Private m_posFontBold As Integer
            Private m_posFontItalic As Integer
            Private m_posFontUnderline As Integer
            Private m_posWrapText As Integer

            ''' <summary>
            ''' FieldValueClass reads these ordinals on every get and set, so they must match the
            ''' layout of the wrapped row's table.
            ''' </summary>
            Public ReadOnly Property PosMultiplyBy() As Integer
                Get
                    Return m_posMultiplyBy
                End Get
            End Property

            Public ReadOnly Property PosFontSize() As Integer
                Get
                    Return m_posFontSize
                End Get
            End Property

            Public ReadOnly Property PosFontBold() As Integer
                Get
                    Return m_posFontBold
                End Get
            End Property

            Public ReadOnly Property PosFontItalic() As Integer
                Get
                    Return m_posFontItalic
                End Get
            End Property

            Public ReadOnly Property PosFontUnderline() As Integer
                Get
                    Return m_posFontUnderline
                End Get
            End Property

            Public ReadOnly Property PosWrapText() As Integer
                Get
                    Return m_posWrapText
                End Get
            End Property

            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Public ReadOnly Property PosCustomReportTemplateGUID() As Integer
                Get
                    Return m_posCustomReportTemplateGUID
                End Get
            End Property

            Public ReadOnly Property PosRowGUID() As Integer
                Get
                    Return m_posRowGUID
                End Get
            End Property

            Public ReadOnly Property PosColumnGUID() As Integer
                Get
                    Return m_posColumnGUID
                End Get
            End Property

            Public ReadOnly Property PosCellText() As Integer
                Get
                    Return m_posCellText
                End Get
            End Property

            Public ReadOnly Property PosRelatedTableData() As Integer
                Get
                    Return m_posRelatedTableData
                End Get
            End Property

            Public ReadOnly Property PosRelatedFieldData() As Integer
                Get
                    Return m_posRelatedFieldData
                End Get
            End Property

            Public ReadOnly Property PosWorkOrderCustomFieldGUID() As Integer
                Get
                    Return m_posWorkOrderCustomFieldGUID
                End Get
            End Property

            Public ReadOnly Property PosBottomBorderStyle() As Integer
                Get
                    Return m_posBottomBorderStyle
                End Get
            End Property

            Public ReadOnly Property PosRightBorderStyle() As Integer
                Get
                    Return m_posRightBorderStyle
                End Get
            End Property

            Public ReadOnly Property PosDataPosition() As Integer
                Get
                    Return m_posDataPosition
                End Get
            End Property

            Public ReadOnly Property PosDataCategory() As Integer
                Get
                    Return m_posDataCategory
                End Get
            End Property

            Public ReadOnly Property PosSpecialDataValue() As Integer
                Get
                    Return m_posSpecialDataValue
                End Get
            End Property

            Public ReadOnly Property PosDataAggregateOption() As Integer
                Get
                    Return m_posDataAggregateOption
                End Get
            End Property


        End Class

        ''' <summary>
        ''' Typed view over a single DataRow. It keeps a reference to the row rather than a copy, so
        ''' every setter writes straight into that DataRow. Any other code holding the same row sees
        ''' the change.
        ''' </summary>
        Public Class FieldValueClass

            Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            Private m_drCurrent As DataRow
            Private m_pos As FieldPositionClass

            ''' <summary>
            ''' There is no null check here. CType from DBNull to Guid throws InvalidCastException,
            ''' so GUID, CustomReportTemplateGUID, RowGUID and ColumnGUID must hold a value before
            ''' they are read.
            ''' </summary>
            Public Property GUID() As Guid
                Get
                    Return CType(m_drCurrent.Item(m_pos.PosGUID), Guid)
                End Get

                Set(value As Guid)
                    m_drCurrent.Item(m_pos.PosGUID) = value

                End Set
            End Property

            Public Property CustomReportTemplateGUID() As Guid
                Get
                    Return CType(m_drCurrent.Item(m_pos.PosCustomReportTemplateGUID), Guid)
                End Get

                Set(value As Guid)
                    m_drCurrent.Item(m_pos.PosCustomReportTemplateGUID) = value

                End Set
            End Property

            Public Property RowGUID() As Guid
                Get
                    Return CType(m_drCurrent.Item(m_pos.PosRowGUID), Guid)
                End Get

                Set(value As Guid)
                    m_drCurrent.Item(m_pos.PosRowGUID) = value

                End Set
            End Property

            Public Property ColumnGUID() As Guid
                Get
                    Return CType(m_drCurrent.Item(m_pos.PosColumnGUID), Guid)
                End Get

                Set(value As Guid)
                    m_drCurrent.Item(m_pos.PosColumnGUID) = value

                End Set
            End Property

            ''' <summary>
            ''' Null and empty text count as the same value. A DBNull column reads as String.Empty.
            ''' Writing String.Empty or Nothing stores DBNull, because VB's &lt;&gt; treats Nothing
            ''' as equal to an empty string. For example, setting "" reads back "", while the row
            ''' itself holds DBNull.
            ''' </summary>
            Public Property CellText() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosCellText) Then Return String.Empty

                    Return m_drCurrent.Item(m_pos.PosCellText).ToString
                End Get

                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent.Item(m_pos.PosCellText) = value
                    Else
                        m_drCurrent.Item(m_pos.PosCellText) = DBNull.Value
                    End If

                End Set
            End Property

            ''' <summary>
            ''' Uses the same empty-to-DBNull mapping as CellText.
            ''' </summary>
            Public Property RelatedTableData() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosRelatedTableData) Then Return String.Empty

                    Return m_drCurrent.Item(m_pos.PosRelatedTableData).ToString
                End Get

                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent.Item(m_pos.PosRelatedTableData) = value
                    Else
                        m_drCurrent.Item(m_pos.PosRelatedTableData) = DBNull.Value
                    End If

                End Set
            End Property

            ''' <summary>
            ''' Uses the same empty-to-DBNull mapping as CellText.
            ''' </summary>
            Public Property RelatedFieldData() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosRelatedFieldData) Then Return String.Empty

                    Return m_drCurrent.Item(m_pos.PosRelatedFieldData).ToString
                End Get

                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent.Item(m_pos.PosRelatedFieldData) = value
                    Else
                        m_drCurrent.Item(m_pos.PosRelatedFieldData) = DBNull.Value
                    End If

                End Set
            End Property

            ''' <summary>
            ''' Optional link, where Guid.Empty and DBNull map onto each other in both directions. A
            ''' cleared link is stored as DBNull and reads back as Guid.Empty.
            ''' </summary>
            Public Property WorkOrderCustomFieldGUID() As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosWorkOrderCustomFieldGUID) Then Return Guid.Empty
                    Return CType(m_drCurrent.Item(m_pos.PosWorkOrderCustomFieldGUID), Guid)
                End Get

                Set(value As Guid)
                    If value = Guid.Empty Then
                        m_drCurrent.Item(m_pos.PosWorkOrderCustomFieldGUID) = DBNull.Value
                    Else
                        m_drCurrent.Item(m_pos.PosWorkOrderCustomFieldGUID) = value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Stored as a Byte: the setter converts the enum with CByte and the getter converts
            ''' back through CByte. A null column reads as Style.None. The setter never writes
            ''' DBNull, so assigning Style.None stores its byte value rather than clearing the
            ''' column.
            ''' </summary>
            Public Property BottomBorderStyle() As Def.UIConcepts.Grid.Border.Style
                Get
                    If m_drCurrent.IsNull(m_pos.PosBottomBorderStyle) Then Return Def.UIConcepts.Grid.Border.Style.None
                    Return CType(CByte(m_drCurrent.Item(m_pos.PosBottomBorderStyle)), Def.UIConcepts.Grid.Border.Style)
                End Get

                Set(value As Def.UIConcepts.Grid.Border.Style)
                    m_drCurrent.Item(m_pos.PosBottomBorderStyle) = CByte(value)

                End Set
            End Property

            ''' <summary>
            ''' Follows the same Byte storage and None default as BottomBorderStyle.
            ''' </summary>
            Public Property RightBorderStyle() As Def.UIConcepts.Grid.Border.Style
                Get
                    If m_drCurrent.IsNull(m_pos.PosRightBorderStyle) Then Return Def.UIConcepts.Grid.Border.Style.None
                    Return CType(CByte(m_drCurrent.Item(m_pos.PosRightBorderStyle)), Def.UIConcepts.Grid.Border.Style)
                End Get

                Set(value As Def.UIConcepts.Grid.Border.Style)
                    m_drCurrent.Item(m_pos.PosRightBorderStyle) = CByte(value)

                End Set
            End Property

            ''' <summary>
            ''' A null column reads as After_Text. Stored values are converted straight from the
            ''' boxed object to the enum, while writes always store a Byte.
            ''' </summary>
            Public Property DataPosition() As Schema.CustomReportTemplateCell.DataPosition
                Get
                    If m_drCurrent.IsNull(m_pos.PosDataPosition) Then Return Schema.CustomReportTemplateCell.DataPosition.After_Text
                    Return CType(m_drCurrent.Item(m_pos.PosDataPosition), Schema.CustomReportTemplateCell.DataPosition)
                End Get

                Set(value As Schema.CustomReportTemplateCell.DataPosition)
                    m_drCurrent.Item(m_pos.PosDataPosition) = CByte(value)

                End Set
            End Property

            ''' <summary>
            ''' DirectCast succeeds only when the stored value is a boxed Byte, so the column must
            ''' be typed Byte. A null reads as 0, but writing 0 stores 0 rather than DBNull. The row
            ''' can therefore tell an explicit 0 from an unset category even though this property
            ''' cannot.
            ''' </summary>
            Public Property DataCategory() As Byte
                Get
                    If m_drCurrent.IsNull(m_pos.PosDataCategory) Then Return 0
                    Return DirectCast(m_drCurrent.Item(m_pos.PosDataCategory), Byte)
                End Get

                Set(value As Byte)
                    m_drCurrent.Item(m_pos.PosDataCategory) = value

                End Set
            End Property

            ''' <summary>
            ''' Follows the same Byte rules as DataCategory: null reads as 0, and every write stores
            ''' the value itself.
            ''' </summary>
            Public Property SpecialDataValue() As Byte
                Get
                    If m_drCurrent.IsNull(m_pos.PosSpecialDataValue) Then Return 0
                    Return DirectCast(m_drCurrent.Item(m_pos.PosSpecialDataValue), Byte)
                End Get

                Set(value As Byte)
                    m_drCurrent.Item(m_pos.PosSpecialDataValue) = value

                End Set
            End Property

            ''' <summary>
            ''' A null column reads as DataAggregateOption.None. Writes store the enum as a Byte, so
            ''' None is written as its byte value, not DBNull.
            ''' </summary>
            Public Property DataAggregateOption() As Schema.CustomReportTemplateCell.DataAggregateOption
                Get
                    If m_drCurrent.IsNull(m_pos.PosDataAggregateOption) Then Return Schema.CustomReportTemplateCell.DataAggregateOption.None
                    Return CType(m_drCurrent.Item(m_pos.PosDataAggregateOption), Schema.CustomReportTemplateCell.DataAggregateOption)
                End Get

                Set(value As Schema.CustomReportTemplateCell.DataAggregateOption)
                    m_drCurrent.Item(m_pos.PosDataAggregateOption) = CByte(value)

                End Set
            End Property

            ''' <summary>
            ''' 1 is the neutral factor and is kept as DBNull: setting 1 clears the column, and a
            ''' null column reads as 1. For example, setting 2.5 stores and reads back 2.5, while
            ''' setting 1 stores DBNull and still reads back 1. A stored value must be a boxed
            ''' Decimal for DirectCast to succeed.
            ''' </summary>
            Public Property MultiplyBy() As Decimal
                Get
                    If m_drCurrent.IsNull(m_pos.PosMultiplyBy) Then Return 1D
                    Return DirectCast(m_drCurrent.Item(m_pos.PosMultiplyBy), Decimal)
                End Get

                Set(value As Decimal)
                    If value = 1D Then
                        m_drCurrent.Item(m_pos.PosMultiplyBy) = DBNull.Value
                    Else
                        m_drCurrent.Item(m_pos.PosMultiplyBy) = value
                    End If

                End Set
            End Property

            ''' <summary>
            ''' 8 is the default size. Null and a stored 0 both read as 8, and setting 0 stores
            ''' DBNull. For example, setting 0 reads back 8 and setting 12 reads back 12. Setting 8
            ''' stores 8 rather than DBNull.
            ''' </summary>
            Public Property FontSize() As Byte
                Get
                    If m_drCurrent.IsNull(m_pos.PosFontSize) Then Return 8
                    Dim sngFontSize As Byte = DirectCast(m_drCurrent.Item(m_pos.PosFontSize), Byte)
                    If sngFontSize = 0 Then sngFontSize = 8
                    Return sngFontSize
                End Get

                Set(value As Byte)
                    If value = 0 Then
                        m_drCurrent.Item(m_pos.PosFontSize) = DBNull.Value
                    Else
                        m_drCurrent.Item(m_pos.PosFontSize) = value
                    End If

                End Set
            End Property

            ''' <summary>
            ''' None of the four style flags handle null. DirectCast needs a boxed Boolean, so a
            ''' DBNull in FontBold, FontItalic, FontUnderline or WrapText throws
            ''' InvalidCastException on read.
            ''' </summary>
            Public Property FontBold() As Boolean
                Get
                    Return DirectCast(m_drCurrent.Item(m_pos.PosFontBold), Boolean)
                End Get

                Set(value As Boolean)
                    m_drCurrent.Item(m_pos.PosFontBold) = value

                End Set
            End Property

            Public Property FontItalic() As Boolean
                Get
                    Return DirectCast(m_drCurrent.Item(m_pos.PosFontItalic), Boolean)
                End Get

                Set(value As Boolean)
                    m_drCurrent.Item(m_pos.PosFontItalic) = value

                End Set
            End Property

            Public Property FontUnderline() As Boolean
                Get
                    Return DirectCast(m_drCurrent.Item(m_pos.PosFontUnderline), Boolean)
                End Get

                Set(value As Boolean)
                    m_drCurrent.Item(m_pos.PosFontUnderline) = value

                End Set
            End Property

            Public Property WrapText() As Boolean
                Get
                    Return DirectCast(m_drCurrent.Item(m_pos.PosWrapText), Boolean)
                End Get

                Set(value As Boolean)
                    m_drCurrent.Item(m_pos.PosWrapText) = value

                End Set
            End Property

            ''' <summary>
            ''' Returns a second wrapper over the same DataRow and positions, not a copy of the
            ''' data. A change made through either wrapper is visible through the other.
            ''' </summary>
            Public Function Clone() As FieldValueClass
                Return New FieldValueClass(m_pos, m_drCurrent)
            End Function

            ''' <summary>
            ''' Returns the wrapped row itself, so callers can reach columns that have no typed
            ''' property here or pass the row on.
            ''' </summary>
            Public ReadOnly Property DataRow() As DataRow
                Get
                    Return m_drCurrent
                End Get
            End Property
        End Class

    End Class
End Namespace
