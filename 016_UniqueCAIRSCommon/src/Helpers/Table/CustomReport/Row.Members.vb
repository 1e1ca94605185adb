' Declares the private state of the Row and Column helpers: a position object of Integer fields,
' and a value object that pairs a position object with the current DataRow.
Option Explicit On
Option Strict On

Namespace Helpers.Table.CustomReport

	' The member variables the Row and Column helpers of Row.vb read and write.
	Partial Public Class Row

		Private m_pos As FieldPositionClass
		Private m_values As FieldValueClass

		Partial Public Class FieldPositionClass
			Private m_posGUID As Integer
			Private m_posCustomReportTemplateGUID As Integer
			Private m_posRowIndex As Integer
			Private m_posRowHeight As Integer
			Private m_posKeepWithPreviousRow As Integer
			Private m_posIncludeOnFirstPageOnly As Integer
			Private m_posIncludeOnLastPageOnly As Integer
			Private m_posAllowAutomaticShrinking As Integer
			Private m_posSkipIfNoData As Integer
		End Class

		Partial Public Class FieldValueClass
			''' <summary>
			''' Typed as Row.FieldPositionClass, so a Row value object can only hold a Row position
			''' object, never a Column one.
			''' </summary>
			Private m_pos As Row.FieldPositionClass
			Private m_drCurrent As DataRow
			''' <summary>
			''' Starts False, like any Boolean field, until code sets it.
			''' </summary>
			Private _SkipThisRow As Boolean
		End Class

	End Class

	Partial Public Class Column

		Private m_pos As FieldPositionClass
		Private m_values As FieldValueClass

		Partial Public Class FieldPositionClass
			Private m_posGUID As Integer
			Private m_posCustomReportTemplateGUID As Integer
			Private m_posColumnIndex As Integer
			Private m_posColumnWidth As Integer
		End Class

		Partial Public Class FieldValueClass
			''' <summary>
			''' Typed as Column.FieldPositionClass, so Column values cannot take Row positions.
			''' </summary>
			Private m_pos As Column.FieldPositionClass
			Private m_drCurrent As DataRow
		End Class

	End Class

End Namespace
