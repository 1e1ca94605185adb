' Wraps rows of the custom report template main table in typed properties, following the same
' pattern as the cell helper. AfterTableInitialized builds a FieldPositionClass that caches column
' ordinals, and each FieldValueClass reads and writes one DataRow through them. CurrentRow keeps
' the Values wrapper in step with the selected row, and GetRowValues wraps other rows with the
' same ordinals. Text fields map empty strings to DBNull, and a null fill behaviour reads as
' Automatically_Determined. The GUID, SystemID and paging flag need a non-null value.
Namespace Helpers.Table.CustomReport

    ''' <summary>
    ''' Helper class for Tables.
    ''' </summary>
    Public Class Main
        Inherits TableHelperBase(Of Schema.CustomReportTemplateMain)

        ''' <summary>
        ''' Constructor using a datarow as data source.
        ''' </summary>
        ''' <param name="p_drData">The DataRow containing the table to be used.</param>
        Public Sub New(p_drData As DataRow)
            ' The row must not be Nothing, because its Table is read to choose the table
            ' constructor.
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
            ' The table is set up before the row is assigned. The CurrentRow setter builds a
            ' FieldValueClass that keeps the m_pos reference it finds at that time.
            Me.New(p_dtData)
            Me.CurrentRow = p_drData
        End Sub

        ''' <summary>
        ''' Constructor using a datatable as data source.
        ''' </summary>
        ''' <param name="p_sch">The schema of the table.</param>
        ''' <param name="p_dtData">The datatable containing the table to be used.</param>
        Public Sub New(p_sch As Schema.CustomReportTemplateMain, p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        ''' <summary>
        ''' Constructor without any datasource specified.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Creates the column-ordinal cache for the current table. Wrappers built before a rebuild
        ''' keep the old cache.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

        Public Overrides Property CurrentRow() As System.Data.DataRow
            Get
                Return MyBase.CurrentRow
            End Get

            Set(p_val As System.Data.DataRow)
                ' Values is rebuilt on every assignment, so after each set it wraps the row just
                ' assigned, or is Nothing when the row is Nothing.
                MyBase.CurrentRow = p_val

                If p_val Is Nothing Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, p_val)
                End If
            End Set
        End Property

        Private m_values As FieldValueClass
        ''' <summary>
        ''' Access to the field values
        ''' </summary>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Wraps another row with the same ordinals, leaving CurrentRow and Values unchanged. The
        ''' row must share the column layout the ordinals were taken from.
        ''' </summary>
        Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function

        Private m_pos As FieldPositionClass

        ''' <summary>
        ''' Caches the column ordinal for each of the six main-template fields, so the value
        ''' accessors index by position.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Utilities.IClsDataDefinition).PositionBase(Of Main)

            Friend Sub New(p_parent As Main)
                MyBase.New(p_parent)

                SetPositionValues()
            End Sub

            Private Sub SetPositionValues()
                ' Without a table, every ordinal stays at 0, and any wrapper would address column
                ' 0 for every field.
                If Parent.Table Is Nothing Then Return

                ' Each schema field is resolved through SchemaRef.Fn and GetColumnPosition to the
                ' index that DataRow.Item(Integer) uses.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateMain.Fields.GUID, False))
                m_posReportTemplateName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateMain.Fields.Report_Template_Name, False))
                m_posDescription = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateMain.Fields.Description, False))
                m_posSystemID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateMain.Fields.System_ID, False))
                m_posPageReportWhenOutOfSpace = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateMain.Fields.Page_Report_When_Out_Of_Space, False))
                m_posTopLevelDataFillBehavior = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateMain.Fields.Top_Level_Data_Fill_Behavior, False))
            End Sub

            Private m_posGUID As Integer
            Private m_posReportTemplateName As Integer
            Private m_posDescription As Integer
            Private m_posSystemID As Integer
            Private m_posPageReportWhenOutOfSpace As Integer
            Private m_posTopLevelDataFillBehavior As Integer

            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Public ReadOnly Property PosReportTemplateName() As Integer
                Get
                    Return m_posReportTemplateName
                End Get
            End Property

            Public ReadOnly Property PosDescription() As Integer
                Get
                    Return m_posDescription
                End Get
            End Property

            Public ReadOnly Property PosSystemID() As Integer
                Get
                    Return m_posSystemID
                End Get
            End Property

            Public ReadOnly Property PosPageReportWhenOutOfSpace() As Integer
                Get
                    Return m_posPageReportWhenOutOfSpace
                End Get
            End Property

            Public ReadOnly Property PosTopLevelDataFillBehavior() As Integer
                Get
                    Return m_posTopLevelDataFillBehavior
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Reads and writes one DataRow in place through the parent's ordinals. Any code holding
        ''' the same row sees every change.
        ''' </summary>
        Public Class FieldValueClass

            Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            Private m_drCurrent As DataRow
            Private m_pos As FieldPositionClass

            ''' <summary>
            ''' A DBNull GUID throws InvalidCastException on read, so the key must be filled before
            ''' it is read.
            ''' </summary>
            Public Property GUID() As Guid
                Get
                    Return CType(m_drCurrent.Item(m_pos.PosGUID), Guid)
                End Get

                Set(value As Guid)
                    m_drCurrent.Item(m_pos.PosGUID) = value
                End Set
            End Property

            ''' <summary>
            ''' Null and empty are one value: DBNull reads as String.Empty, and assigning
            ''' String.Empty or Nothing stores DBNull.
            ''' </summary>
            Public Property ReportTemplateName() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosReportTemplateName) Then Return String.Empty
                    Return m_drCurrent.Item(m_pos.PosReportTemplateName).ToString
                End Get

                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent.Item(m_pos.PosReportTemplateName) = value
                    Else
                        m_drCurrent.Item(m_pos.PosReportTemplateName) = DBNull.Value
                    End If

                End Set
            End Property

            ''' <summary>
            ''' Uses the same empty-to-DBNull mapping as ReportTemplateName.
            ''' </summary>
            Public Property Description() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosDescription) Then Return String.Empty
                    Return m_drCurrent.Item(m_pos.PosDescription).ToString
                End Get

                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent.Item(m_pos.PosDescription) = value
                    Else
                        m_drCurrent.Item(m_pos.PosDescription) = DBNull.Value
                    End If

                End Set
            End Property

            ''' <summary>
            ''' Written as a Short via CShort and read back through CType with no null check, so the
            ''' column must be non-null before it is read.
            ''' </summary>
            Public Property SystemID() As Schema.CustomReportTemplateMain.SystemID
                Get
                    Return CType(m_drCurrent.Item(m_pos.PosSystemID), Schema.CustomReportTemplateMain.SystemID)
                End Get

                Set(value As Schema.CustomReportTemplateMain.SystemID)
                    m_drCurrent.Item(m_pos.PosSystemID) = CShort(value)
                End Set
            End Property

            ''' <summary>
            ''' DirectCast requires a boxed Boolean, so a DBNull here throws InvalidCastException.
            ''' </summary>
            Public Property PageReportWhenOutOfSpace() As Boolean
                Get
                    Return DirectCast(m_drCurrent.Item(m_pos.PosPageReportWhenOutOfSpace), Boolean)
                End Get

                Set(value As Boolean)
                    m_drCurrent.Item(m_pos.PosPageReportWhenOutOfSpace) = value
                End Set
            End Property

            ''' <summary>
            ''' Uses the cell schema's DataFillBehavior enum. A null column reads as
            ''' Automatically_Determined. Writes always store a Byte, so choosing
            ''' Automatically_Determined stores it explicitly rather than as DBNull.
            ''' </summary>
            Public Property TopLevelDataFillBehavior() As Schema.CustomReportTemplateCell.DataFillBehavior
                Get
                    If m_drCurrent.IsNull(m_pos.PosTopLevelDataFillBehavior) Then Return Schema.CustomReportTemplateCell.DataFillBehavior.Automatically_Determined
                    Return CType(m_drCurrent.Item(m_pos.PosTopLevelDataFillBehavior), Schema.CustomReportTemplateCell.DataFillBehavior)
                End Get

                Set(value As Schema.CustomReportTemplateCell.DataFillBehavior)
                    m_drCurrent.Item(m_pos.PosTopLevelDataFillBehavior) = CByte(value)
                End Set
            End Property

            ''' <summary>
            ''' Returns the wrapped DataRow object itself, so changes made through it also show in
            ''' this wrapper.
            ''' </summary>
            Public ReadOnly Property DataRow() As DataRow
                Get
                    Return m_drCurrent
                End Get
            End Property
        End Class

    End Class
End Namespace
