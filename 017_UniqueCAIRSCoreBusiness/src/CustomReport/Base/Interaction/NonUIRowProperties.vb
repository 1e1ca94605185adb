' Keeps five row flags in step with the grid's selected rows. When the selection changes,
' SelectedRangeChanged reads each existing row in the range and folds its flags through
' RowDefaultValues, so a flag shows True only when every such row has it set. Setting any of the
' five properties stores the value and then writes it to every existing row in the current
' selected range. The UIData passed in is shared with TemplateInteractionManager, which calls
' SelectedRangeChanged only after it has updated the selection, so the range read here is already
' the new one.
Namespace CustomReport.Base.Interaction
	Public Class NonUIRowProperties
		''' <summary>
		''' Shared with the owning interaction manager; the selected range and the row lookup are
		''' read from it on every call, never cached here.
		''' </summary>
		Private m_data As Base.Data.UIData
		Friend Sub New(ByVal p_data As Base.Data.UIData)
			m_data = p_data
		End Sub


		''' <summary>
		''' Recomputes the flags from scratch on each call; when the range holds no existing rows,
		''' every flag ends False because RowDefaultValues reports False for anything it never saw.
		''' </summary>
		Friend Sub SelectedRangeChanged()
			Dim l_manager As Base.Data.RowLookupManager = m_data.RawData.GetRowLookupManager
			Dim l_defaultValues As New RowDefaultValues
			Dim l_cnt As Integer
			For l_cnt = m_data.SelectedCellData.SelectedRange.TopRow To m_data.SelectedCellData.SelectedRange.BottomRow
				' CShort throws OverflowException for a row number outside the Int16 range, since
				' the row lookup is indexed by Int16.
				Dim l_rowIndex As Int16 = CShort(l_cnt)

				' Positions in the range with no template row behind them are skipped; they
				' neither raise an error nor count toward the flags.
				If Not l_manager(l_rowIndex) Then
					Continue For
				End If

				' RowValue is read only after the indexer has confirmed that the row exists.
				Dim l_rowValue As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_manager.RowValue(l_rowIndex)

				l_defaultValues.UpdateWithRowValues(l_rowValue)
			Next l_cnt


			m_keepWithPrev = l_defaultValues.KeepWithPrevious
			' The helper's SubTotalPrevious and TotalPrevious carry the first-page-only and
			' last-page-only flags, as mapped in UpdateWithRowValues.
			m_includeOnFirstPageOnly = l_defaultValues.SubTotalPrevious
			m_includeOnLastPageOnly = l_defaultValues.TotalPrevious
			m_allowAutomaticShrinking = l_defaultValues.AllowShrinking
			m_skipIfNoData = l_defaultValues.SkipIfNoData
		End Sub

		Private m_keepWithPrev As Boolean
		Public Property KeepWithPrev() As Boolean
			Get
				Return m_keepWithPrev
			End Get
			Set(ByVal value As Boolean)
				' The field is set directly rather than recomputed from the rows, so the getter
				' returns the value just assigned even when no rows are selected.
				m_keepWithPrev = value

				SetKeepWithPrevForSelectedRows(m_keepWithPrev)
			End Set
		End Property
		''' <summary>
		''' Writes to every existing row from TopRow to BottomRow inclusive; the other four setters
		''' below repeat this loop for their own field.
		''' </summary>
		Private Sub SetKeepWithPrevForSelectedRows(ByVal newValue As Boolean)
			Dim l_manager As Base.Data.RowLookupManager = m_data.RawData.GetRowLookupManager
			Dim l_cnt As Integer
			For l_cnt = m_data.SelectedCellData.SelectedRange.TopRow To m_data.SelectedCellData.SelectedRange.BottomRow
				Dim l_rowIndex As Int16 = CShort(l_cnt)

				If Not l_manager(l_rowIndex) Then
					Continue For
				End If

				Dim l_rowValue As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_manager.RowValue(l_rowIndex)
				l_rowValue.KeepWithPreviousRow = newValue
			Next l_cnt
		End Sub

		Private m_includeOnFirstPageOnly As Boolean
		Public Property IncludeOnFirstPageOnly() As Boolean
			Get
				Return m_includeOnFirstPageOnly
			End Get
			Set(ByVal value As Boolean)
				m_includeOnFirstPageOnly = value

				SetIncludeOnFirstPageOnlyForSelectedRows(m_includeOnFirstPageOnly)
			End Set
		End Property
		Private Sub SetIncludeOnFirstPageOnlyForSelectedRows(ByVal newValue As Boolean)
			Dim l_manager As Base.Data.RowLookupManager = m_data.RawData.GetRowLookupManager
			Dim l_cnt As Integer
			For l_cnt = m_data.SelectedCellData.SelectedRange.TopRow To m_data.SelectedCellData.SelectedRange.BottomRow
				Dim l_rowIndex As Int16 = CShort(l_cnt)

				If Not l_manager(l_rowIndex) Then
					Continue For
				End If

				Dim l_rowValue As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_manager.RowValue(l_rowIndex)
				l_rowValue.IncludeOnFirstPageOnly = newValue
			Next l_cnt
		End Sub

		Private m_includeOnLastPageOnly As Boolean
		Public Property IncludeOnLastPageOnly() As Boolean
			Get
				Return m_includeOnLastPageOnly
			End Get
			Set(ByVal value As Boolean)
				m_includeOnLastPageOnly = value

				SetIncludeOnLastPageOnlyForSelectedRows(m_includeOnLastPageOnly)
			End Set
		End Property
		Private Sub SetIncludeOnLastPageOnlyForSelectedRows(ByVal newValue As Boolean)
			Dim l_manager As Base.Data.RowLookupManager = m_data.RawData.GetRowLookupManager
			Dim l_cnt As Integer
			For l_cnt = m_data.SelectedCellData.SelectedRange.TopRow To m_data.SelectedCellData.SelectedRange.BottomRow
				Dim l_rowIndex As Int16 = CShort(l_cnt)

				If Not l_manager(l_rowIndex) Then
					Continue For
				End If

				Dim l_rowValue As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_manager.RowValue(l_rowIndex)
				l_rowValue.IncludeOnLastPageOnly = newValue
			Next l_cnt
		End Sub

		Private m_allowAutomaticShrinking As Boolean
		Public Property AllowAutomaticShrinking() As Boolean
			Get
				Return m_allowAutomaticShrinking
			End Get
			Set(ByVal value As Boolean)
				m_allowAutomaticShrinking = value

				SetAllowAutomaticShrinkingForSelectedRows(m_allowAutomaticShrinking)
			End Set
		End Property
		Private Sub SetAllowAutomaticShrinkingForSelectedRows(ByVal newValue As Boolean)
			Dim l_manager As Base.Data.RowLookupManager = m_data.RawData.GetRowLookupManager
			Dim l_cnt As Integer
			For l_cnt = m_data.SelectedCellData.SelectedRange.TopRow To m_data.SelectedCellData.SelectedRange.BottomRow
				Dim l_rowIndex As Int16 = CShort(l_cnt)

				If Not l_manager(l_rowIndex) Then
					Continue For
				End If

				Dim l_rowValue As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_manager.RowValue(l_rowIndex)
				l_rowValue.AllowAutomaticShrinking = newValue
			Next l_cnt
		End Sub

		Private m_skipIfNoData As Boolean
		Public Property SkipIfNoData() As Boolean
			Get
				Return m_skipIfNoData
			End Get
			Set(ByVal value As Boolean)
				m_skipIfNoData = value

				SetSkipIfNoDataForSelectedRows(m_skipIfNoData)
			End Set
		End Property
		Private Sub SetSkipIfNoDataForSelectedRows(ByVal newValue As Boolean)
			Dim l_manager As Base.Data.RowLookupManager = m_data.RawData.GetRowLookupManager
			Dim l_cnt As Integer
			For l_cnt = m_data.SelectedCellData.SelectedRange.TopRow To m_data.SelectedCellData.SelectedRange.BottomRow
				Dim l_rowIndex As Int16 = CShort(l_cnt)

				If Not l_manager(l_rowIndex) Then
					Continue For
				End If

				Dim l_rowValue As Common.Helpers.Table.CustomReport.Row.FieldValueClass = l_manager.RowValue(l_rowIndex)
				l_rowValue.SkipIfNoData = newValue
			Next l_cnt
		End Sub


		''' <summary>
		''' Accumulates one flag per property across rows with AND logic; a Nothing value means no
		''' row has been seen yet.
		''' </summary>
		Private Class RowDefaultValues
			Private m_keepWithPrev As Boolean?
			Private m_subTotalPrev As Boolean?
			Private m_totalPrev As Boolean?
			Private m_allowShrinking As Boolean?
			Private m_skipIfNoData As Boolean?

			Public Sub New()
			End Sub

			Public Sub UpdateWithRowValues(ByVal rowValues As Common.Helpers.Table.CustomReport.Row.FieldValueClass)
				UpdateBooleanProperty(rowValues.KeepWithPreviousRow, m_keepWithPrev)
				UpdateBooleanProperty(rowValues.IncludeOnFirstPageOnly, m_subTotalPrev)
				UpdateBooleanProperty(rowValues.IncludeOnLastPageOnly, m_totalPrev)
				UpdateBooleanProperty(rowValues.AllowAutomaticShrinking, m_allowShrinking)
				UpdateBooleanProperty(rowValues.SkipIfNoData, m_skipIfNoData)
			End Sub

			''' <summary>
			''' False wins and sticks, and True is taken only when nothing was recorded yet. For
			''' rows True, False, True the value goes Nothing, True, False and stays False.
			''' </summary>
			Private Sub UpdateBooleanProperty(ByVal newValue As Boolean, ByRef whichProperty As Boolean?)
				If Not newValue Then
					whichProperty = False
				ElseIf Not whichProperty.HasValue Then
					whichProperty = True
				End If
			End Sub

			''' <summary>
			''' Each getter reports False when no row was fed in, so an empty selection clears every
			''' flag.
			''' </summary>
			Public ReadOnly Property KeepWithPrevious() As Boolean
				Get
					Return m_keepWithPrev.GetValueOrDefault(False)
				End Get
			End Property
			Public ReadOnly Property SubTotalPrevious() As Boolean
				Get
					Return m_subTotalPrev.GetValueOrDefault(False)
				End Get
			End Property
			Public ReadOnly Property TotalPrevious() As Boolean
				Get
					Return m_totalPrev.GetValueOrDefault(False)
				End Get
			End Property
			Public ReadOnly Property AllowShrinking() As Boolean
				Get
					Return m_allowShrinking.GetValueOrDefault(False)
				End Get
			End Property
			Public ReadOnly Property SkipIfNoData() As Boolean
				Get
					Return m_skipIfNoData.GetValueOrDefault(False)
				End Get
			End Property
		End Class
	End Class
End Namespace
