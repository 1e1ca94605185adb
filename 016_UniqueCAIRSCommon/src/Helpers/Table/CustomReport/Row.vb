' Gives typed access to the rows and columns of custom report templates, with one helper per
' table: Row for template rows and Column for template columns. Each helper fills its
' FieldPositionClass with column ordinals in AfterTableInitialized. Each FieldValueClass reads and
' writes a DataRow through those ordinals. Assigning CurrentRow rebuilds the wrapper exposed by
' Values, and GetRowValues wraps any other row. None of the mapped accessors checks for DBNull, so
' DBNull in any mapped column throws InvalidCastException on read.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Table

Namespace Helpers.Table.CustomReport

	Partial Public Class Row
		Inherits TableHelperBase(Of Schema.CustomReportTemplateRow)

#Region "Constructors"

		''' <summary>
		''' Uses the row's own table. A Nothing row throws NullReferenceException before
		''' construction starts.
		''' </summary>
		Public Sub New(ByVal p_drData As DataRow)
			MyClass.New(p_drData, p_drData.Table)
		End Sub

		Public Sub New(ByVal p_dtData As DataTable)
			MyBase.New(p_dtData)
		End Sub

		Public Sub New(ByVal p_ds As DataSet)
			MyBase.New(p_ds)
		End Sub

		''' <summary>
		''' Table first, then row: the CurrentRow setter passes m_pos into the new wrapper, so the
		''' map must already be built.
		''' </summary>
		Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
			Me.New(p_dtData)
			Me.CurrentRow = p_drData
		End Sub

		Public Sub New(ByVal p_sch As Schema.CustomReportTemplateRow, ByVal p_dtData As DataTable)
			MyBase.New(p_sch, p_dtData)
		End Sub

		Public Sub New()
			MyBase.New()
		End Sub

#End Region

#Region " Initialization "

		''' <summary>
		''' Captures ordinals from the current column layout. Later changes to the columns are not
		''' picked up.
		''' </summary>
		Protected Overrides Sub AfterTableInitialized()
			m_pos = New FieldPositionClass(Me)
		End Sub

#End Region

#Region " Current Row "

		Public Overrides Property CurrentRow() As System.Data.DataRow
			Get
				Return MyBase.CurrentRow
			End Get
			Set(ByVal value As System.Data.DataRow)
				' The base stores the row before the wrapper is rebuilt, so Values and CurrentRow
				' stay on the same row. Nothing clears both.
				MyBase.CurrentRow = value
				If value Is Nothing Then
					m_values = Nothing
				Else
					m_values = New FieldValueClass(m_pos, value)
				End If
			End Set
		End Property

#End Region

#Region " Current Row Value Access "

		Public ReadOnly Property Values() As FieldValueClass
			Get
				Return m_values
			End Get
		End Property

		''' <summary>
		''' New wrapper over any row using this helper's ordinals, so the row's table must share the
		''' column order. SkipThisRow lives in the wrapper, so a value set on an earlier wrapper is
		''' not seen here.
		''' </summary>
		Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
			Return New FieldValueClass(m_pos, p_drData)
		End Function

#End Region

#Region "Position Class"

		Partial Public Class FieldPositionClass
			Inherits PositionBase(Of Row)

			''' <summary>
			''' Positions are resolved as soon as the map is created.
			''' </summary>
			Friend Sub New(ByVal p_parent As Row)
				MyBase.New(p_parent)

				SetPositionValues()

			End Sub

			Private Sub SetPositionValues()
				' Without a table every ordinal stays 0, so all accessors would address the first
				' column.
				If Parent.Table Is Nothing Then
					Exit Sub
				End If

				' One lookup per mapped field. Each assigns only its own ordinal, so the order of
				' the lines is free.
				m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateRow.Fields.GUID, False))
				m_posCustomReportTemplateGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateRow.Fields.CustomReportTemplateGUID, False))
				m_posRowIndex = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateRow.Fields.Row_Index, False))
				m_posRowHeight = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateRow.Fields.Row_Height, False))
				m_posKeepWithPreviousRow = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateRow.Fields.Keep_With_Previous_Row, False))
				m_posIncludeOnFirstPageOnly = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateRow.Fields.Include_On_First_Page_Only, False))
				m_posIncludeOnLastPageOnly = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateRow.Fields.Include_On_Last_Page_Only, False))
				m_posAllowAutomaticShrinking = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateRow.Fields.Allow_Automatic_Shrinking, False))
				m_posSkipIfNoData = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateRow.Fields.Skip_If_No_Data, False))
			End Sub
			''' <summary>
			''' Ordinals exposed read-only for FieldValueClass.
			''' </summary>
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
			Public ReadOnly Property PosRowIndex() As Integer
				Get
					Return m_posRowIndex
				End Get
			End Property
			Public ReadOnly Property PosRowHeight() As Integer
				Get
					Return m_posRowHeight
				End Get
			End Property
			Public ReadOnly Property PosKeepWithPreviousRow() As Integer
				Get
					Return m_posKeepWithPreviousRow
				End Get
			End Property
			Public ReadOnly Property PosAllowAutomaticShrinking() As Integer
				Get
					Return m_posAllowAutomaticShrinking
				End Get
			End Property
			Public ReadOnly Property PosIncludeOnFirstPageOnly() As Integer
				Get
					Return m_posIncludeOnFirstPageOnly
				End Get
			End Property
			Public ReadOnly Property PosIncludeOnLastPageOnly() As Integer
				Get
					Return m_posIncludeOnLastPageOnly
				End Get
			End Property
			Public ReadOnly Property PosSkipIfNoData() As Integer
				Get
					Return m_posSkipIfNoData
				End Get
			End Property
		End Class

#End Region

#Region "Row Class"

		Partial Public Class FieldValueClass
			''' <summary>
			''' Keeps the shared map and the row without checks. A Nothing row fails only on first
			''' property access.
			''' </summary>
			Friend Sub New(ByVal p_pos As Row.FieldPositionClass, ByVal p_drCurrent As DataRow)
				m_pos = p_pos
				m_drCurrent = p_drCurrent
			End Sub

			''' <summary>
			''' No DBNull handling: a row holding DBNull here throws InvalidCastException on read.
			''' </summary>
			Public Property GUID() As System.Guid
				Get
					Return CType(m_drCurrent(m_pos.PosGUID), System.Guid)
				End Get
				Set(ByVal Value As System.Guid)
					m_drCurrent(m_pos.PosGUID) = Value
				End Set
			End Property

			Public Property CustomReportTemplateGUID() As System.Guid
				Get
					Return CType(m_drCurrent(m_pos.PosCustomReportTemplateGUID), System.Guid)
				End Get
				Set(ByVal Value As System.Guid)
					m_drCurrent(m_pos.PosCustomReportTemplateGUID) = Value
				End Set
			End Property

			''' <summary>
			''' CType converts rather than unboxes. A stored Integer 2 reads as Short 2, but a value
			''' above 32767 throws OverflowException.
			''' </summary>
			Public Property RowIndex() As Short
				Get
					Return CType(m_drCurrent(m_pos.PosRowIndex), Short)
				End Get
				Set(ByVal Value As Short)
					m_drCurrent(m_pos.PosRowIndex) = Value
				End Set
			End Property

			''' <summary>
			''' CType converts any numeric value that fits into an Integer, but DBNull throws
			''' InvalidCastException.
			''' </summary>
			Public Property RowHeight() As Integer
				Get
					Return CType(m_drCurrent(m_pos.PosRowHeight), Integer)
				End Get
				Set(ByVal Value As Integer)
					m_drCurrent(m_pos.PosRowHeight) = Value
				End Set
			End Property

			''' <summary>
			''' CType accepts any value convertible to Boolean. For example, a stored Integer 1
			''' reads as True.
			''' </summary>
			Public Property KeepWithPreviousRow() As Boolean
				Get
					Return CType(m_drCurrent(m_pos.PosKeepWithPreviousRow), Boolean)
				End Get
				Set(ByVal Value As Boolean)
					m_drCurrent(m_pos.PosKeepWithPreviousRow) = Value
				End Set
			End Property

			''' <summary>
			''' Returns KeepWithPreviousRow unchanged, so it behaves the same on DBNull.
			''' </summary>
			Public ReadOnly Property KeepWithPreviousRowResolved() As Boolean
				Get
					Return KeepWithPreviousRow
				End Get
			End Property

			''' <summary>
			''' DirectCast, unlike the CType used by the other flags, requires a boxed Boolean. A
			''' stored Integer 1 throws InvalidCastException here.
			''' </summary>
			Public Property IncludeOnFirstPageOnly() As Boolean
				Get
					Return DirectCast(m_drCurrent(m_pos.PosIncludeOnFirstPageOnly), Boolean)
				End Get
				Set(ByVal Value As Boolean)
					m_drCurrent(m_pos.PosIncludeOnFirstPageOnly) = Value
				End Set
			End Property

			''' <summary>
			''' DirectCast as well, so only a stored Boolean reads without error.
			''' </summary>
			Public Property IncludeOnLastPageOnly() As Boolean
				Get
					Return DirectCast(m_drCurrent(m_pos.PosIncludeOnLastPageOnly), Boolean)
				End Get
				Set(ByVal Value As Boolean)
					m_drCurrent(m_pos.PosIncludeOnLastPageOnly) = Value
				End Set
			End Property

			''' <summary>
			''' Converted with CType, so numeric stored values work here too.
			''' </summary>
			Public Property AllowAutomaticShrinking() As Boolean
				Get
					Return CType(m_drCurrent(m_pos.PosAllowAutomaticShrinking), Boolean)
				End Get
				Set(ByVal Value As Boolean)
					m_drCurrent(m_pos.PosAllowAutomaticShrinking) = Value
				End Set
			End Property

			Public Property SkipIfNoData() As Boolean
				Get
					Return CType(m_drCurrent(m_pos.PosSkipIfNoData), Boolean)
				End Get
				Set(ByVal Value As Boolean)
					m_drCurrent(m_pos.PosSkipIfNoData) = Value
				End Set
			End Property

			''' <summary>
			''' Exposes the wrapped row for code that needs columns this wrapper does not map.
			''' </summary>
			Public ReadOnly Property DataRow() As DataRow
				Get
					Return m_drCurrent
				End Get
			End Property

			''' <summary>
			''' Kept only in this wrapper and never written to the DataRow. The value is lost when
			''' CurrentRow is reassigned or when GetRowValues creates another wrapper for the same
			''' row.
			''' </summary>
			<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
			Public Property SkipThisRow() As Boolean
				Get
					Return _SkipThisRow
				End Get
				Set(ByVal Value As Boolean)
					_SkipThisRow = Value
				End Set
			End Property

		End Class

#End Region


	End Class

	Partial Public Class Column
		Inherits TableHelperBase(Of Schema.CustomReportTemplateColumn)

#Region "Constructors"

		''' <summary>
		''' Uses the row's own table. A Nothing row throws NullReferenceException before
		''' construction starts.
		''' </summary>
		Public Sub New(ByVal p_drData As DataRow)
			MyClass.New(p_drData, p_drData.Table)
		End Sub

		Public Sub New(ByVal p_dtData As DataTable)
			MyBase.New(p_dtData)
		End Sub

		Public Sub New(ByVal p_ds As DataSet)
			MyBase.New(p_ds)
		End Sub

		''' <summary>
		''' The table is initialized before the row is assigned, so the CurrentRow setter finds
		''' m_pos already built.
		''' </summary>
		Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
			Me.New(p_dtData)
			Me.CurrentRow = p_drData
		End Sub

		Public Sub New(ByVal p_sch As Schema.CustomReportTemplateColumn, ByVal p_dtData As DataTable)
			MyBase.New(p_sch, p_dtData)
		End Sub

		Public Sub New()
			MyBase.New()
		End Sub

#End Region

#Region " Initialization "

		''' <summary>
		''' Builds the ordinal map for the four template column fields from the current layout.
		''' </summary>
		Protected Overrides Sub AfterTableInitialized()
			m_pos = New FieldPositionClass(Me)
		End Sub

#End Region

#Region " Current Row "

		Public Overrides Property CurrentRow() As System.Data.DataRow
			Get
				Return MyBase.CurrentRow
			End Get
			Set(ByVal value As System.Data.DataRow)
				' The base stores the row before the wrapper is rebuilt. Nothing leaves Values as
				' Nothing.
				MyBase.CurrentRow = value
				If value Is Nothing Then
					m_values = Nothing
				Else
					m_values = New FieldValueClass(m_pos, value)
				End If
			End Set
		End Property

#End Region

#Region " Current Row Value Access "

		Public ReadOnly Property Values() As FieldValueClass
			Get
				Return m_values
			End Get
		End Property

		''' <summary>
		''' Wraps any row from a table with the same column order without changing CurrentRow.
		''' </summary>
		Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
			Return New FieldValueClass(m_pos, p_drData)
		End Function

#End Region

#Region "Position Class"

		Partial Public Class FieldPositionClass
			Inherits PositionBase(Of Column)

			Friend Sub New(ByVal p_parent As Column)
				MyBase.New(p_parent)

				SetPositionValues()

			End Sub

			Private Sub SetPositionValues()
				' With no table, all four ordinals stay 0.
				If Parent.Table Is Nothing Then
					Exit Sub
				End If

				' Independent lookups, each assigning only its own ordinal.
				m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateColumn.Fields.GUID, False))
				m_posCustomReportTemplateGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateColumn.Fields.CustomReportTemplateGUID, False))
				m_posColumnIndex = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateColumn.Fields.Column_Index, False))
				m_posColumnWidth = GetColumnPosition(Parent.SchemaRef.Fn(Schema.CustomReportTemplateColumn.Fields.Column_Width, False))
			End Sub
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
			Public ReadOnly Property PosColumnIndex() As Integer
				Get
					Return m_posColumnIndex
				End Get
			End Property
			Public ReadOnly Property PosColumnWidth() As Integer
				Get
					Return m_posColumnWidth
				End Get
			End Property
		End Class

#End Region

#Region "Row Class"

		Partial Public Class FieldValueClass
			''' <summary>
			''' No checks on either argument. A Nothing row fails on first property access.
			''' </summary>
			Friend Sub New(ByVal p_pos As Column.FieldPositionClass, ByVal p_drCurrent As DataRow)
				m_pos = p_pos
				m_drCurrent = p_drCurrent
			End Sub

			Public Property GUID() As System.Guid
				Get
					Return CType(m_drCurrent(m_pos.PosGUID), System.Guid)
				End Get
				Set(ByVal Value As System.Guid)
					m_drCurrent(m_pos.PosGUID) = Value
				End Set
			End Property

			Public Property CustomReportTemplateGUID() As System.Guid
				Get
					Return CType(m_drCurrent(m_pos.PosCustomReportTemplateGUID), System.Guid)
				End Get
				Set(ByVal Value As System.Guid)
					m_drCurrent(m_pos.PosCustomReportTemplateGUID) = Value
				End Set
			End Property

			''' <summary>
			''' CType conversion: values outside the Short range throw OverflowException, and DBNull
			''' throws InvalidCastException.
			''' </summary>
			Public Property ColumnIndex() As Short
				Get
					Return CType(m_drCurrent(m_pos.PosColumnIndex), Short)
				End Get
				Set(ByVal Value As Short)
					m_drCurrent(m_pos.PosColumnIndex) = Value
				End Set
			End Property

			''' <summary>
			''' No DBNull handling, so an unset width throws InvalidCastException on read.
			''' </summary>
			Public Property ColumnWidth() As Integer
				Get
					Return CType(m_drCurrent(m_pos.PosColumnWidth), Integer)
				End Get
				Set(ByVal Value As Integer)
					m_drCurrent(m_pos.PosColumnWidth) = Value
				End Set
			End Property

			''' <summary>
			''' Exposes the wrapped row for code that needs more than the four mapped fields.
			''' </summary>
			Public ReadOnly Property DataRow() As DataRow
				Get
					Return m_drCurrent
				End Get
			End Property


		End Class

#End Region


	End Class

End Namespace
