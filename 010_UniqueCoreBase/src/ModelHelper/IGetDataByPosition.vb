Imports System.Data
Namespace ModelHelper

	''' <summary>
	''' Classes which are able to grab data from a DataRow given a certain position.
	''' </summary>
	''' <remarks></remarks>
    Public Class TransferFromDataRow
        Implements IGetDataByPosition

		'Pointer to the row.
		Private Property DrData As DataRow

        Sub New(ByVal p_drData As DataRow)
			DrData = p_drData
		End Sub

		''' <summary>
		''' Gets the value.
		''' </summary>
		''' <typeparam name="V"></typeparam>
		''' <param name="pos">The pos.</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetValue(Of V)(ByVal pos As Integer?) As V Implements IGetDataByPosition.GetValue
			' A Nothing position (unmapped column) and a DB null both return V's default.
			Dim retValue As V = Nothing
			If pos IsNot Nothing Then
				If Not DrData.IsNull(pos.Value) Then
					retValue = CType(DrData(pos.Value), V)
				End If
			End If
			Return retValue
		End Function

	End Class


	''' <summary>
	''' Classes which are able to grab data from a DataReader given a certain position.
	''' </summary>
	''' <remarks></remarks>
    Public Class TransferFromDataReader
        Implements IGetDataByPosition

		'Pointers to the reader.
		Private Property DbReader As System.Data.Common.DbDataReader

        Sub New(ByVal p_dbReader As System.Data.Common.DbDataReader)
			DbReader = p_dbReader
		End Sub
		''' <summary>
		''' Gets the value.
		''' </summary>
		''' <typeparam name="V"></typeparam>
		''' <param name="pos">The pos.</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetValue(Of V)(ByVal pos As Integer?) As V Implements IGetDataByPosition.GetValue
			Dim retValue As V = Nothing
			If pos IsNot Nothing Then
				' IsDBNull is checked first because GetValue would return DBNull.Value, which does
				' not convert to V.
				If Not DbReader.IsDBNull(pos.Value) Then
					retValue = CType(DbReader.GetValue(pos.Value), V)
				End If
			End If
			Return retValue
		End Function

	End Class

End Namespace
