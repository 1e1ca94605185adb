Imports Infragistics.Excel
Imports Infragistics.Excel.CalcEngine
Imports Unique.DataFile.XLSX.Reader

Namespace ClientDB
''' <summary>
''' Reads an Excel file as a data source. The "query" is a sheet name. On the Workbook path the
''' first row gives the column names and every value is returned as a string.
''' </summary>
Public Class InfragisticsExcelVirtualDriver
    Private Const DEFAULT_COLUMN_NAME_PREFIX = "COLUMN_"
    Private m_ConnectionString As String

    Private m_ExcelFilePath As String
    Private m_WorkBook As Infragistics.Excel.Workbook

    Public Shared ReadOnly PROVIDER_NAME As String = "Infragistics"

    'ZT-20191210-23639 (add)
    Private m_IsXLSX As Boolean = False

    ''' <summary>
    ''' Mapping of sheet name to sheet number (cast as short). 
    ''' Reason why we need this is because we need to pass sheet numbers to retrieve the right sheet. 
    ''' Infragistics 2010 does not provide a method for this. it is done differently in Infragistics 2013 onwards.
    ''' </summary>
    Private m_XLSXSheetNameNumberLookup As Dictionary(Of String, Short)
    Private m_xlsxSheetNames As String

    Sub New(ByVal p_ConnectionString As String)
        m_ConnectionString = p_ConnectionString
        m_ExcelFilePath = GetDataSource(m_ConnectionString)
        ' The extension check ignores case. Any file not ending in .xlsx, such as .xls, loads
        ' through the Infragistics Workbook.
        m_IsXLSX = m_ExcelFilePath.ToLower.EndsWith(".xlsx")
        LoadExcel()
    End Sub

    Private Sub LoadExcel()
        If m_IsXLSX Then
            LoadXSLX()
        Else
            Try
                m_WorkBook = Infragistics.Excel.Workbook.Load(m_ExcelFilePath)
            Catch ex As Exception
                Dim strMsg As String = ""
                ' Adds advice for this load failure to the message; the original exception is kept
                ' as InnerException.
                If ex.Message.Contains("IPackageFactory") Then
                    strMsg = " This Excel format is not supported. Saving the Excel file to an older format (2003 and earlier) might resolve this issue."
                End If
                Throw New Exception("Unable to open the Excel file." & strMsg, ex)
            End Try
        End If
    End Sub


    ''' <param name="p_strQuery">
    ''' Represents the SheetName in the context of Excel.
    ''' </param>
    Public Sub Fill(p_strQuery As String, ByRef dt As DataTable, Optional endRow As Integer? = Nothing)
        ' ZT-20191210-23639
        ' The standard sql syntax |SELECT * FROM sheet1$ WHERE F0 = '' AND F1 = ''| used to fill
        ' the DataTable may cause a |7 Rows Limited in select| XLS issue, the Where statement 
        ' must be removed from this sql syntax and the rows will have to be  filtered manually.
        If p_strQuery.ToUpper.Contains(" WHERE ") Then
            ' Everything from the first " WHERE " (any case, spaces on both sides) is dropped, so
            ' "Sheet1 where F1 = 'x'" becomes "Sheet1". No row filtering happens here.
            p_strQuery = p_strQuery.Substring(0, p_strQuery.ToUpper.IndexOf(" WHERE "))
        End If

        If m_IsXLSX Then
            FillXSLX(p_strQuery, dt, endRow)
        Else
            CheckForValidQuery(p_strQuery)
            ' dt is replaced, not appended to, on both paths; the caller's table object is
            ' discarded.
            dt = GetDatatable(p_strQuery, endRow)
        End If
    End Sub

    Public Function GetSheetNames() As String()
        If m_IsXLSX = True Then
            Return GetXLSXSheetNames_SetLookup()
        Else
            Dim sheetNames As New List(Of String)
            For Each oSheet In m_WorkBook.Worksheets
                sheetNames.Add(oSheet.Name)
            Next

            Return sheetNames.ToArray
        End If
    End Function

    Private Function GetDatatable(sheetName As String, endRow As Integer?) As DataTable
        Dim retValue As New DataTable()
        Dim oSheet As Infragistics.Excel.Worksheet = m_WorkBook.Worksheets(sheetName)

        If oSheet.Rows(0) Is Nothing Then
            '' No headers defined, so nothing from xls to copy.
            Return retValue
        End If

        CreateColumns(retValue, oSheet)

        For Each row In oSheet.Rows
            If row Is oSheet.Rows(0) Then
                '' Skip first header row
                Continue For
            End If

            Dim oDictionary As New Dictionary(Of Integer, String)

            For Each cell In row.Cells
                ' A data cell wider than the header gets a generated column, along with any gap
                ' columns before it. With 3 columns and a cell at index 5, this adds COLUMN_4,
                ' COLUMN_5 and COLUMN_6.
                If cell.ColumnIndex >= retValue.Columns.Count Then
                    CreateMissingColumns(retValue, cell)
                End If
                oDictionary.Add(cell.ColumnIndex, GetCellValue(cell))
            Next
            '' Row object would be a dynamic "new" row so we use the one from
            ''   the datatable
            Dim dtRow As DataRow = retValue.NewRow
            ' Columns with no cell in this row stay DBNull.
            For Each intIndex In oDictionary.Keys
                dtRow(intIndex) = oDictionary(intIndex)
            Next
            retValue.Rows.Add(dtRow)

            ' ZT-20191110-23641
            If endRow IsNot Nothing AndAlso retValue.Rows.Count >= endRow Then
                Exit For
            End If
        Next

        Return retValue
    End Function

    Private Sub CreateColumns(dt As DataTable, wrkSheet As Worksheet)
        For Each cell As WorksheetCell In wrkSheet.Rows(0).Cells
            ' Keeps DataTable column index equal to sheet column index, which GetDatatable relies
            ' on when writing dtRow(intIndex). With 1 column and a header cell at index 3,
            ' COLUMN_2 and COLUMN_3 are added first.
            If cell.ColumnIndex > dt.Columns.Count Then
                ''need to populate any column prevous to the currently
                ''  detected column since having gaps in excel columns with
                '' data on both sides causes subsequent columns to be indexed wrong.
                CreateMissingColumns(dt, cell, False)
            End If
            Dim newColumnName As String = CType(cell.Value, String)
            If newColumnName Is Nothing OrElse newColumnName.Trim = String.Empty OrElse dt.Columns.Contains(newColumnName) Then
                ''Column must be named to be able to add. Also, column names must be unique for
                '' datatable. So give default name if header does not meet conditions
                newColumnName = DEFAULT_COLUMN_NAME_PREFIX & cell.ColumnIndex + 1
            End If
            dt.Columns.Add(New DataColumn(newColumnName, GetType(String)))
        Next
    End Sub

    Private Sub CreateMissingColumns(dt As DataTable, cell As WorksheetCell, Optional isCreateLastColumn As Boolean = True)
        ''Need to create missing columns between last column of datatable and
        '' the current index of the excel cell. Either create just the last column, or
        ''  create any missing columns inbetween as well.
        Dim lastColumnAdjustment As Integer
        If isCreateLastColumn Then
            lastColumnAdjustment = 0
        Else
            lastColumnAdjustment = 1
        End If
        ' When False, this stops one short of the cell's index because CreateColumns then adds
        ' that column under its header name.
        For intIndex = dt.Columns.Count To cell.ColumnIndex - lastColumnAdjustment
            dt.Columns.Add(New DataColumn(DEFAULT_COLUMN_NAME_PREFIX & intIndex + 1, GetType(String)))
        Next
    End Sub

    Private Function GetCellValue(cell As WorksheetCell) As String
        '' Converts the excel date internal value to a proper date.
        If IsDateType(cell) Then
            ' The workbook is passed so its own date system is used; the result is formatted with
            ' the current culture.
            Return ExcelCalcValue.ExcelDateToDateTime(cell.Worksheet.Workbook, CType(cell.Value, Double)).ToString
        Else
            Return CType(cell.Value, String)
        End If
    End Function

    Private Function IsDateType(cell As WorksheetCell) As Boolean
        If TypeOf cell.Value Is Double Then
            Dim fmtString As String = System.Text.RegularExpressions.Regex.Replace(cell.CellFormat.FormatString.ToLower, "\[[^\]]*\]", "")
            ' Bracketed sections such as colours and locale tags are ignored; any remaining format
            ' containing "m", "d" or "yy", in any case, is treated as a date.
            If fmtString.Contains("m") OrElse fmtString.Contains("d") OrElse
                fmtString.Contains("yy") Then
                '' mm, dd, yyyy would be contained in date dormat
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    Private Sub CheckForValidQuery(ByRef p_strQuery As String)
        If Not m_WorkBook.Worksheets.Exists(p_strQuery) Then
            Dim strSheetList As String = ""
            For Each oSheet In m_WorkBook.Worksheets
                ' Puts a comma before every name except the first, giving "Sheet1,Sheet2".
                If oSheet IsNot m_WorkBook.Worksheets(0) Then
                    strSheetList &= ","
                End If
                strSheetList &= oSheet.Name
            Next
            Throw New Exception("Query should be the name of the Excel sheet. Valid sheet name(s): " & strSheetList)

        End If
    End Sub

    Public Shared Function IsProviderInfragistics(p_ConnString As String) As Boolean
        Dim strInfragistics As String = "PROVIDER=" & PROVIDER_NAME.ToUpper
        ''Simple check, may need to fine tune
        If p_ConnString.ToUpper.Contains(strInfragistics & ";") OrElse p_ConnString.ToUpper.EndsWith(strInfragistics) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Sets the connection string provider to "Infragistics", since in this case for
    '''   the purpose of virtual Excel driver, we are using the infragistics library.
    ''' </summary>
    ''' <param name="p_strFilePath">
    ''' This param is assigned to as the DataSource portion of the connection string.
    '''   This would be the file path and file name of the Excel file on disk.
    ''' </param>
    Public Shared Function GetConnectionString(p_strFilePath As String) As String
        Dim strConnectionString As String
        ' The key is "DataSource" with no space and is written last, which is the form
        ' GetDataSource expects.
        strConnectionString = "Provider=" & PROVIDER_NAME & ";DataSource=" & p_strFilePath
        Return strConnectionString
    End Function

    Public Shared Function GetDataSource(p_ConnString As String) As String
        Dim oMatch As System.Text.RegularExpressions.Match
        ' (.+?) captures everything after "DataSource=" to the end of the string, less any trailing
        ' semicolons, so DataSource must be the last segment. "Provider=Infragistics;DataSource=C:\a.xls" yields
        ' "C:\a.xls".
        oMatch = System.Text.RegularExpressions.Regex.Match(p_ConnString, "(^|;)DataSource=(.+?);*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If oMatch.Groups.Count < 2 Then

        End If
        Dim retValue As String = oMatch.Groups(2).Value
        Return retValue
    End Function

    ' ZT-20191210-23639 (Add)
    Private Sub LoadXSLX()
        ' Clearing the lookup makes the next sheet lookup re-read the names from the file. Any
        ' exception from Open surfaces in the constructor, and no reader is kept open.
        m_XLSXSheetNameNumberLookup = Nothing

        Using xlsxReader As XLSXReader = New XLSXReader(m_ExcelFilePath)
            xlsxReader.Open()
        End Using
    End Sub

    ' ZT-20191210-23639 (Add)
    Private Sub FillXSLX(p_strQuery As String, ByRef dt As DataTable, endRow As Integer?)

        Dim xlsxSheetNumber As Short
        ' The dictionary ignores case, so the name may differ from the sheet's case.
        If Not SheetNameToNumberLookup.TryGetValue(p_strQuery, xlsxSheetNumber) Then
            Throw New Exception("Invalid sheet : " & p_strQuery & ". Make sure that the sheet name (query) is found in the excel file. " &
                                                         "Valid sheet names are " & m_xlsxSheetNames)
        End If

        Using xlsxReader = New XLSXReader(m_ExcelFilePath)
            xlsxReader.Open(xlsxSheetNumber)

            ' ZT-20191125-23702,ZT-23744
            ' GSS-4376 retrieve data table by sheet name/number
            Dim oTransfer = New TransferToDataset
            Dim ds = oTransfer.DoTransfer(xlsxReader, Nothing)

            ' ZT-20191125-23702
            ' Providing the datatable instead of the filled dataset to get the currect number of
            ' filled columns - workaround for XLSX column index limit of 16384
            dt = ds.Tables(0)

        End Using
    End Sub

    ' ZT-20191210-23639 (Add)
    Private Function GetXLSXSheetNames_SetLookup() As String()
        Using xlsxReader As XLSXReader = New XLSXReader(m_ExcelFilePath)
            xlsxReader.Open()
            m_XLSXSheetNameNumberLookup = New Dictionary(Of String, Short)(StringComparer.OrdinalIgnoreCase)
            Dim strSheetNames As New List(Of String)
            m_xlsxSheetNames = ""
            For Each sheet As Unique.DataFile.XLSX.Reader.WorkSheetName In xlsxReader.ListWorksheetNames()
                strSheetNames.Add(sheet.SheetName)
                m_XLSXSheetNameNumberLookup.Add(sheet.SheetName, sheet.SheetNumber)
                ' Names are joined with ", " for the invalid-sheet message in FillXSLX.
                If m_xlsxSheetNames <> "" Then
                    m_xlsxSheetNames &= ", "
                End If
                m_xlsxSheetNames &= sheet.SheetName
            Next
            Return strSheetNames.ToArray
        End Using
    End Function

    ' ZT-20191210-23639 (Add)
    Private ReadOnly Property SheetNameToNumberLookup As Dictionary(Of String, Short)
        Get
            If m_XLSXSheetNameNumberLookup Is Nothing Then
                GetXLSXSheetNames_SetLookup()
            End If
            Return m_XLSXSheetNameNumberLookup
        End Get
    End Property


End Class
End Namespace
