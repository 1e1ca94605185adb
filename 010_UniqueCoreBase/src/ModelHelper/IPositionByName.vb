Imports System.Data
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore

Namespace ModelHelper

	''' <summary>
	''' Gets the position from a datatable.
	''' </summary>
	''' <remarks></remarks>
    Public Class GetPositionFromDataTable
        Implements IPositionByName

		'Holds the pointer to a datatable.
		Private Property DtData As DataTable

        ''' <summary>
        ''' Only the reference is kept, so columns added to the table later are found by
        ''' GetPosition.
        ''' </summary>
        Sub New(ByVal p_dtData As DataTable)
			DtData = p_dtData
		End Sub

		''' <summary>
		''' Gets the position.
		''' </summary>
		''' <param name="fieldName">Name of the field.</param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function GetPosition(ByVal fieldName As String) As Integer? Implements IPositionByName.GetPosition
			' This uses the same rule as ADOData.GetPositionInTable. A missing column gives
			' Nothing, and the two must stay in step.
			If DtData.Columns.Contains(fieldName) Then
				Return DtData.Columns(fieldName).Ordinal
			Else
				'NOTE The user should adjust their mapping if they get here, and they should never get here.
				'They have field xyz from DB but mapped it to the object abc, and the class does not have abc - no column can be chosen.
				'Even though we (pretty much) *can* figure it out automatically, I feel it would be useful to prevent this behaviour - otherwise the user won't realise to fix it.
			End If
			Return Nothing
		End Function

	End Class


	''' <summary>
	''' Gets the position from a DataReader.
	''' </summary>
	''' <remarks></remarks>
    Public Class GetPositionFromDataReader
        Implements IPositionByName

		'Holds the pointer to the AdoReader.
		Private Property Reader As DbDataReader

        ''' <summary>
        ''' Positions are looked up on the reader's current result set at call time.
        ''' </summary>
        Sub New(ByVal p_reader As DbDataReader)
			Reader = p_reader
		End Sub

		''' <summary>
		''' Gets the position.
		''' </summary>
		''' <param name="fieldName">Name of the field.</param>
		''' <returns></returns>
		''' <remarks>Try/Catch is pretty slow here.  It'd be better (and would cut our speed in half or so) to figure out all mappings ourselves FIRST then set them manually - however more redesign is necessary for this to work (which can be done over time).  We should probably consider exceptions, and then give our best guesses - possibly warning the user.</remarks>
		Public Function GetPosition(ByVal fieldName As String) As Integer? Implements IPositionByName.GetPosition
			Dim pos As Integer?

			' An unknown name throws inside GetOrdinal and is turned into Nothing, at the cost of
			' one exception per miss.
			Try
				pos = Reader.GetOrdinal(fieldName)
				Return pos
			Catch ex As Exception
				Return Nothing
			End Try
		End Function

	End Class


	''' <summary>
	''' Gets the position from a SelectList (i.e. DAODataCommand.SelectField).
	''' </summary>
	''' <remarks></remarks>
    Public Class GetPositionFromSelectList
        Implements IPositionByName

		Private Property DictSelect As IDictionary(Of String, Integer)

		''' <summary>
		''' The dictionary is built once here, so later changes to the list are not seen.
		''' </summary>
		Sub New(ByVal p_lstSelect As IList(Of DAODataCommand.ISelectField))
			DictSelect = GetDictionaryFromList(p_lstSelect)
		End Sub

		''' <summary>
		''' Builds a dictionary of the positions in the select list, keyed by NameAs.
		''' </summary>
		''' <param name="p_lstSelect"></param>
		''' <returns></returns>
		Private Function GetDictionaryFromList(ByVal p_lstSelect As IList(Of DAODataCommand.ISelectField)) As IDictionary(Of String, Integer)
			Dim dictSelect As New Dictionary(Of String, Integer)
			For i As Integer = 0 To p_lstSelect.Count - 1
				Dim aSelect As DAODataCommand.ISelectField = p_lstSelect(i)
				' Assigning instead of calling Add means a duplicate NameAs keeps the last index,
				' whereas ADOData.GetPositionInSelectList returns the first. The default comparer
				' is case-sensitive, and there is no case-insensitive fallback here.
				dictSelect(aSelect.NameAs) = i
			Next

			Return dictSelect
		End Function


		''' <summary>
		''' Gets the position.
		''' </summary>
		''' <param name="fieldName">Name of the field.  Used as the key to find the position in the selectList.  When this method is called, it wouldn't hurt to have a backup routine which uses the dictionary only - this should be a backup.</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetPosition(ByVal fieldName As String) As Integer? Implements IPositionByName.GetPosition
			Dim retPos As Integer? = Nothing
			Dim pos As Integer = 0

			' A name not in the list returns Nothing, the same as the other IPositionByName
			' classes.
			If DictSelect.TryGetValue(fieldName, pos) Then
				retPos = pos
			Else
				'We may want to log this.
				'No further work here.  A backup.
			End If
			Return retPos
		End Function

	End Class

End Namespace
