' Reads the column layout and row data of a bulk change's source, choosing the reader from the
' source type held in the shared BulkChangeProperties. GetSourceDropDownTable turns the column
' list into key and display rows for a dropdown, with a blank choice first. Excel access goes
' through a driver created on first use from the source file path. The path must therefore be set
' before the first Excel call, and later path changes are ignored unless the driver is replaced
' through its setter. Row data comes back only for Excel sources; every other type yields Nothing.
Imports Unique.Framework.BulkChange.Model

Namespace BulkChange
Public Class SourceDataUtil

    Private Property BulkChangeProperties As BulkChangeProperties

    Dim m_ExcelDriver As CAIRS.ClientDB.InfragisticsExcelVirtualDriver
#Region "Construcors"
    Public Sub New(ByRef p_BulkChangeProperties As BulkChangeProperties)
        BulkChangeProperties = p_BulkChangeProperties
    End Sub
#End Region
    Public Function GetSourceDataColumnNames() As IEnumerable(Of SourceColumn)

        ' There is no Case Else, so a source type not listed here falls through to the Nothing
        ' return below.
        Select Case BulkChangeProperties.SourceData.SourceType
            Case SourceType.Excel
                Return GetExcelColumnNames()
            Case SourceType.TabDelimited
                Return GetTabDelimitedColumnNames()
            Case SourceType.CSV
                Return GetCSVColumnNames()
            Case SourceType.SQL
                Return GetSQLColumnNames()
        End Select
        Return Nothing
    End Function
    ''' <summary>
    ''' Used for dropdown from source column selection
    ''' </summary>
    ''' <param name="columnName"></param>
    ''' <returns></returns>
    Public Function GetSourceDropDownTable(Optional columnName As String = Nothing) As DataTable
        Dim dt As New DataTable()
        ' The table name is set only when a column name is passed; otherwise the DataTable keeps
        ' its default name.
        If columnName IsNot Nothing Then
            dt.TableName = Displays.DropDownTableName(columnName)
        End If
        dt.Columns.Add("DataVALUE", GetType(String))
        dt.Columns.Add("ValueKEY", GetType(String))

        'add and empty line first as they all appear unrequired
        Dim dr = dt.NewRow
        ' The blank first row has a DBNull key, so choosing it maps to no source column. For
        ' example, a sheet with columns A and B gives three rows: the blank row, then A, then B.
        dr("ValueKEY") = DBNull.Value
        dr("DataVALUE") = ""
        dt.Rows.Add(dr)

        For Each scol In GetSourceDataColumnNames()
            dr = dt.NewRow
            ' The raw column name is the key that is stored, and the friendly name is only the
            ' text shown to the user.
            dr("ValueKEY") = scol.ColumnName
            dr("DataVALUE") = scol.DisplayFriendlyName
            dt.Rows.Add(dr)
        Next

        Return dt
    End Function
    Public Function GetSourceData() As DataTable
        Dim dt As DataTable = Nothing
        ' Only Excel is handled here, so every other source type returns the initial Nothing.
        Select Case BulkChangeProperties.SourceData.SourceType
            Case SourceType.Excel
                dt = GetExcelSourceData()
        End Select
        Return dt
    End Function
    Private Sub RemoveHeaderRow(dt As DataTable)
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            dt.Rows.RemoveAt(0)
        End If
    End Sub
    Private Function GetSQLColumnNames() As IEnumerable(Of SourceColumn)
        Throw New NotImplementedException()
    End Function

    Private Function GetTabDelimitedColumnNames() As IEnumerable(Of SourceColumn)
        Throw New NotImplementedException()
    End Function

    Private Function GetCSVColumnNames() As IEnumerable(Of SourceColumn)
        Throw New NotImplementedException()
    End Function
#Region "Excel"
    Private Property ExcelDriver As CAIRS.ClientDB.InfragisticsExcelVirtualDriver
        Get
            ' The driver is built once and cached in m_ExcelDriver, so every Excel call after the
            ' first reuses the connection made from the file path at that time.
            If m_ExcelDriver Is Nothing Then
                m_ExcelDriver = New CAIRS.ClientDB.InfragisticsExcelVirtualDriver(CAIRS.ClientDB.InfragisticsExcelVirtualDriver.GetConnectionString(BulkChangeProperties.SourceData.FilePath))
            End If
            Return m_ExcelDriver
        End Get
        Set(value As CAIRS.ClientDB.InfragisticsExcelVirtualDriver)
            m_ExcelDriver = value
        End Set
    End Property

    Private Function GetExcelColumnNames() As IEnumerable(Of SourceColumn)
        Dim dt As DataTable = Nothing
        ExcelDriver.Fill(BulkChangeProperties.SourceData.Sheet, dt, 0)
        Dim lst As New List(Of SourceColumn)
        For Each c As DataColumn In dt.Columns
            ' The column's caption is used when it is not blank; otherwise the display name is
            ' formatted from the raw column name.
            lst.Add(New SourceColumn() With {.ColumnName = c.ColumnName,
                                             .DisplayFriendlyName = If(
                                                 String.IsNullOrWhiteSpace(c.Caption),
                                                 Unique.Utilities.StringManip.FormatVariableNameForDisplay(c.ColumnName),
                                                 c.Caption)})
        Next
        Return lst
    End Function

    Private Function GetExcelSourceData() As DataTable
        Dim dt As DataTable = Nothing
        ' The whole configured sheet is filled here, while the column lookup passes 0 as the third
        ' argument instead.
        ExcelDriver.Fill(BulkChangeProperties.SourceData.Sheet, dt, Nothing)
        Return dt
    End Function
#End Region
End Class

''' <summary>
''' Pairs a source column's raw name, which is used as the dropdown key, with the text displayed for
''' it.
''' </summary>
Public Class SourceColumn
    Public Property ColumnName As String
    Public Property DisplayFriendlyName As String
End Class
End Namespace
