Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities.Extenders.DataObject

''' <summary>
''' The required-field check of an edit grid: which required fields of its rows are empty, and the
''' message that lists them.
''' </summary>
Partial Public NotInheritable Class Displays

    ''' <summary>
    ''' The required fields left empty (DBNull or blank text) in the rows of the view, as column name
    ''' to caption. A field is required when its column is marked required (Properties.ColumnRequired),
    ''' in the view's table or in the same table of the initial load's DataSet, or when the band's
    ''' column caption carries the required mark. Deleted rows are not checked.
    ''' </summary>
    Public Function VerifyRequiredFields(ByVal view As DataView, ByVal initialLoad As Unique.Utilities.ModelState, ByVal band As UltraGridBand) As Dictionary(Of String, String)
        Dim missing As New Dictionary(Of String, String)
        If view Is Nothing OrElse view.Table Is Nothing Then Return missing

        Dim initialTable As DataTable = Nothing
        If initialLoad IsNot Nothing Then
            Dim ds As DataSet = TryCast(initialLoad.HashTable("DataSet"), DataSet)
            If ds IsNot Nothing AndAlso ds.Tables.Contains(view.Table.TableName) Then initialTable = ds.Tables(view.Table.TableName)
        End If

        For Each col As DataColumn In view.Table.Columns
            Dim bandColumn As UltraGridColumn = Nothing
            If band IsNot Nothing AndAlso band.Columns.Exists(col.ColumnName) Then bandColumn = band.Columns(col.ColumnName)
            Dim required As Boolean = Properties.ColumnRequired(col) OrElse
                                      (initialTable IsNot Nothing AndAlso initialTable.Columns.Contains(col.ColumnName) AndAlso Properties.ColumnRequired(initialTable.Columns(col.ColumnName))) OrElse
                                      (bandColumn IsNot Nothing AndAlso HasRequiredFieldIndicator(bandColumn))
            If Not required OrElse missing.ContainsKey(col.ColumnName) Then Continue For

            For Each rowView As DataRowView In view
                If rowView.Row.RowState = DataRowState.Deleted Then Continue For
                Dim value As Object = rowView(col.ColumnName)
                If value Is Nothing OrElse value Is DBNull.Value OrElse (TypeOf value Is String AndAlso String.IsNullOrWhiteSpace(CStr(value))) Then
                    Dim caption As String = If(bandColumn IsNot Nothing, bandColumn.Header.Caption, col.Caption)
                    missing(col.ColumnName) = GetFieldCaptionWithoutRequiredIndicator(If(String.IsNullOrEmpty(caption), col.ColumnName, caption))
                    Exit For
                End If
            Next
        Next
        Return missing
    End Function

    ''' <summary>Tells the user which required fields are empty: the message, then their captions.</summary>
    Public Sub ShowRequiredFieldsMissingError(ByVal message As String, ByVal missingFields As Dictionary(Of String, String))
        Dim captions As String = String.Join(", ", missingFields.Values)
        DisplayMessage.Show(message & captions, "Required Fields", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
    End Sub

End Class
