Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports System.Data.Common

Namespace ModelHelper

	''' <summary>
	''' Helps with adding data to objects.  
	''' </summary>
	''' <remarks>When we map a column in the DB to a field in the object, we specify the column name (field name in the DB), 
	''' and the objects column name (by 'objects' we mean the MAIN class which holds the rows i.e. a DataTable when listening to events, or DataReader's absolute object which is __on function Fill of a row__.  
	''' This class will help us get the position in the table, the position in the datatable/reader, etc.</remarks>
    Public Class ADOData

		''' <summary>
		''' Gets the position in the table from the field name
		''' </summary>
		''' <param name="dtData"></param>
		''' <param name="columnName"></param>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Function GetPositionInTable(ByVal dtData As DataTable, ByVal columnName As String) As Integer?
			' DataTable column lookup ignores case unless two columns differ only by case. A
			' missing column returns Nothing instead of throwing, so callers must read Nothing as
			' "not mapped".
			If dtData.Columns.Contains(columnName) Then
				Return dtData.Columns(columnName).Ordinal
			Else
				'NOTE The user should adjust their mapping if they get here, and they should never get here.
				'They have field xyz from DB but mapped it to the object abc, and the class does not have abc - no column can be chosen.
				'Even though we (pretty much) *can* figure it out automatically, I feel it would be useful to prevent this behaviour - otherwise the user won't realise to fix it.
			End If
            ' Nothing here is a null Integer?, not zero, so position 0 can still be told apart
            ' from "not found".
            Return Nothing
        End Function

		''' <summary>
		''' Gets the position in the target datareader from the object column name.
		''' This expects in most circumstances that the datareader has already read a line.
		''' It could be that customised readers are not ready at this point though.
		''' </summary>
		''' <param name="reader"></param>
		''' <param name="columnName"></param>
		''' <returns></returns>
		''' <remarks>Be wary of exceptions being slow.</remarks>
		Public Function GetPositionInReader(ByVal reader As IDataReader, ByVal columnName As String) As Integer?
			Dim pos As Integer

			' GetOrdinal throws for an unknown name. Every exception becomes Nothing, so each
			' unmapped name costs one thrown exception per call.
			Try
				pos = reader.GetOrdinal(columnName)
				Return pos
			Catch ex As Exception
				Return Nothing
			End Try
		End Function

		''' <summary>
		''' Gets the position used in column lists.
		''' </summary>
		''' <param name="lstSelect"></param>
		''' <param name="columnName"></param>
		''' <returns></returns>
		Public Function GetPositionInSelectList(ByVal lstSelect As IList(Of DAODataCommand.ISelectField), ByVal columnName As String) As Integer?
			' The exact-case pass runs first and the case-insensitive pass only runs if it finds
			' nothing. For a list ["Id", "ID"], looking up "ID" gives 1 rather than 0.
			Dim pos As Integer? = GetPositionInSelectList(lstSelect, columnName, False)
			If pos Is Nothing Then pos = GetPositionInSelectList(lstSelect, columnName, True)
			Return pos
		End Function

		''' <summary>
		''' Gets the position used in column lists.
		''' </summary>
		''' <param name="lstSelect"></param>
		''' <param name="columnName"></param>
		''' <returns></returns>
		Private Function GetPositionInSelectList(ByVal lstSelect As IList(Of DAODataCommand.ISelectField), ByVal columnName As String, ByVal ignoreCase As Boolean) As Integer?
			' The first match wins, so a duplicate NameAs resolves to the earliest index. An empty
			' list returns Nothing.
			For i As Integer = 0 To lstSelect.Count - 1
				Dim field As DAODataCommand.ISelectField = lstSelect(i)
				If String.Compare(field.NameAs, columnName, ignoreCase) = 0 Then Return i
			Next
			Return Nothing
		End Function

		''' <summary>
		''' Gets the value from a DataRow at a certain position.
		''' </summary>
		''' <typeparam name="V"></typeparam>
		''' <param name="pos"></param>
		''' <param name="dr"></param>
		''' <returns></returns>
		Public Function GetValueFromRow(Of V)(ByVal pos As Integer?, ByVal dr As DataRow) As V
			' For a value type V, both an unmapped position and a DB null return V's default (0,
			' False). They can't be told apart from a real zero unless V is nullable.
			Dim retValue As V = Nothing
			If pos IsNot Nothing Then
				If Not dr.IsNull(pos.Value) Then
					' A stored value that V cannot take throws here rather than falling back to
					' the default.
					retValue = CType(dr(pos.Value), V)
				End If
			End If
			Return retValue
		End Function

		''' <summary>
		''' Gets the value from a DataReader at a certain position.
		''' </summary>
		''' <typeparam name="V"></typeparam>
		''' <param name="pos"></param>
		''' <param name="reader"></param>
		''' <returns></returns>
		Public Function GetValueFromReader(Of V)(ByVal pos As Integer?, ByVal reader As IDataReader) As V
			Dim retValue As V = Nothing
			If pos IsNot Nothing Then
				' IsDBNull is checked first because GetValue returns DBNull.Value, which does not
				' convert to V.
				If Not reader.IsDBNull(pos.Value) Then
					retValue = CType(reader.GetValue(pos.Value), V)
				End If
			End If
			Return retValue
		End Function

		''' <summary>
		''' Gets a select list from a string list.
		''' </summary>
		''' <param name="lstText"></param>
		''' <returns></returns>
		Public Function GetSelectListFromStringList(ByVal lstText As List(Of String)) As List(Of DAODataCommand.ISelectField)
			' Names keep their list order, so index i in the result matches lstText(i). Each field
			' is created with no aggregate.
			Dim lstSelectFields As List(Of DAODataCommand.ISelectField) = New List(Of DAODataCommand.ISelectField)

			For Each aField as string In lstText
				lstSelectFields.Add(DAODataCommand.SelectField.CreateMatching(aField, SQLAggregateFunction.None))
			Next
			Return lstSelectFields
		End Function

    End Class
End Namespace
