' Supplies the base types for mail-merge style documents: a document owns a list of field groups,
' each tied to a schema and optionally to a data row from that schema's table. Callers set
' DocumentText and each group's RelatedDataRow, then call ReplaceDataFieldsWithValues, which swaps
' every «ColumnName» marker for that row's value.
Imports System.Data

Namespace Document
Public MustInherit Class UniqueFieldGroupBase
	'Implemented by each specific field schema.
	Public MustOverride ReadOnly Property SchemaDefinition() As Utilities.IClsDataDefinition

	Private m_RelatedDataRow As DataRow

	Public Property RelatedDataRow() As DataRow
		Get
			Return m_RelatedDataRow
		End Get
		Set(ByVal value As DataRow)
			' Rejects a row from any table other than the one the schema names, so a group's
			' columns always come from its own schema.
			If value.Table.TableName <> SchemaDefinition.TableOrViewName Then
				Throw New ArgumentException("Related Data Row does not match defined schema.  Error in field group.")
			End If

			m_RelatedDataRow = value
		End Set
	End Property

	Public Shared Function FormatFieldNameForDocument(fieldName As String) As String
		' "FirstName" becomes "«FirstName»", the marker form searched for in document text.
		Return "«" & fieldName & "»"
	End Function

	Public MustOverride ReadOnly Property DisplayName() As String
	Public Overrides Function ToString() As String
		Return DisplayName
	End Function
End Class

Public MustInherit Class UniqueDocumentBase
	Protected m_lstFieldGroups As List(Of UniqueFieldGroupBase)

	Protected Sub New()
		m_lstFieldGroups = New List(Of UniqueFieldGroupBase)
	End Sub

	''' <summary>
	''' With True the document's own list is returned, not a copy; with False only groups whose row
	''' has been set are returned.
	''' </summary>
	Public Function ReturnAllFieldGroups(ByVal includeFieldsWithNoData As Boolean) As List(Of UniqueFieldGroupBase)
		If includeFieldsWithNoData Then
			Return m_lstFieldGroups
		End If

		Dim result As List(Of UniqueFieldGroupBase) = New List(Of UniqueFieldGroupBase)
		For Each fld As UniqueFieldGroupBase In m_lstFieldGroups
			'"RelatedDataRow" may equal nothing.  Just use it to determine whether there fields.
			If Not fld.RelatedDataRow Is Nothing Then
				result.Add(fld)
			End If
		Next

		Return result
	End Function


	Private m_DocumentText As String
	Public Property DocumentText() As String
		Get
			Return m_DocumentText
		End Get
		Set(value As String)
			m_DocumentText = value
		End Set
	End Property

	Public Sub ReplaceDataFieldsWithValues()
		' VB string equality treats Nothing as equal to String.Empty, so unset text also returns
		' early.
		If m_DocumentText = String.Empty Then
			Return
		End If

		Dim fieldGroups As List(Of UniqueFieldGroupBase) = Me.ReturnAllFieldGroups(False)
		For Each fieldGroup As UniqueFieldGroupBase In fieldGroups
			For Each col As DataColumn In fieldGroup.RelatedDataRow.Table.Columns
				If col.DataType Is GetType(Guid) Then
					'Don't process these fields
					Continue For
				End If

                Dim FieldName = UniqueFieldGroupBase.FormatFieldNameForDocument(col.ColumnName)
                If m_DocumentText.Contains(FieldName) Then
                    ' Replaces every occurrence at once; DBNull values become empty text, and
                    ' markers with no matching column stay in the text.
                    m_DocumentText = m_DocumentText.Replace(FieldName, fieldGroup.RelatedDataRow(col).ToString())
                End If
            Next
        Next
    End Sub
End Class
End Namespace
