Imports Unique.Utilities

Namespace CustomReport.Transfer.Data
  ''' <summary>
  ''' Flattens the rows reached from the anchor into CursorTable. Columns must be added before
  ''' BuildCursorTableData, and afterwards Location sits before the first cursor row.
  ''' </summary>
  Public Class Cursor

    Private m_cursorTable As Table
    Private m_relatedTables As List(Of String)
    Private m_rootTable As Table
    Private m_anchorRow As Row
    Private m_builder As CursorTableBuilder
    Private m_location As ItemLocation
    Private m_isAggregated As Boolean

    Public Sub New(ByVal p_rootTable As Table, ByVal p_anchorRow As Row)
      Me.New(p_rootTable)
      If (p_anchorRow.Table IsNot p_rootTable) Then Throw New ApplicationException("The anchor row must be in the root table.")
      ' The setter compares against RootTable, so it works only after the constructor call above
      ' has set it.
      Me.AnchorRow = p_anchorRow
    End Sub

    Private Sub New(ByVal p_rootTable As Table)
      Me.RootTable = p_rootTable
      Me.TableBuilder = New CursorTableBuilder(Me)
      Me.CursorTable = New Table("Cursor", String.Empty)
      Me.RelatedTables = New List(Of String)
    End Sub

    Friend Property CursorTable() As Table
      Get
        Return m_cursorTable
      End Get
      Private Set(ByVal value As Table)
        m_cursorTable = value
      End Set
    End Property
    Public Sub AddColumnIfMissing(ByVal p_column As CursorColumn)
      ' Duplicate column names are ignored, and RelatedTables keeps each table name once, in the
      ' order first seen.
      If (Me.CursorTable.Columns.Contains(p_column.ColumnName)) Then Return
      AddRelatedTableIfMissing(p_column)
      Me.CursorTable.Columns.Add(p_column)
    End Sub
    Private Sub AddRelatedTableIfMissing(ByVal p_column As CursorColumn)
      If (Not RelatedTables.Contains(p_column.TableName)) Then RelatedTables.Add(p_column.TableName)
    End Sub

    Public Property RelatedTables() As List(Of String)
      Get
        Return m_relatedTables
      End Get
      Private Set(ByVal value As List(Of String))
        m_relatedTables = value
      End Set
    End Property

    'CUSTOMREPORTCURSOR CURSOR_TABLE BUILDER
    Public Sub BuildCursorTableData()
      ' A new builder and a fresh location map are made on each call, so every build walks the
      ' tree from the start.
      Me.TableBuilder = New CursorTableBuilder(Me)
      Me.TableBuilder.Initialize()
      Me.CursorTable.Rows.Clear()

      'START BUILDING DATA

      'BE SURE TO UPDATE CURSOR LOCATION
      BuildCursorTableData_Fill()

      'CURSOR LOCATION - push cursor to first location
      Me.Location = New ItemLocation(Me.CursorTable)
    End Sub

    Private Function BuildCursorTableData_Fill_IsAggregated() As Boolean
      For Each colCol As Column In Me.CursorTable.Columns
        Dim colCursorCol As CursorColumn = CType(colCol, CursorColumn)
        ' Aggregation is all or nothing: one column set to None turns it off for the whole cursor.
        ' With no columns at all this returns True, and no row is ever added.
        If (colCursorCol.DataAggregateOption = Common.Schema.CustomReportTemplateCell.DataAggregateOption.None) Then Return False
      Next
      Return True
    End Function

    Private Sub BuildCursorTableData_Fill()

      'WHETHER WE AGGREGATE RECORDS DEPENDS ON WHAT COUNTS ARE ON THE CURSOR
      Me.IsAggregated = BuildCursorTableData_Fill_IsAggregated()

      'LOOP DATA
      While True

        'CONTINUE WHILE CURSOR HAS DATA
        'CAPTURE WHAT TABLES UPDATED
        Dim MovedTables As Dictionary(Of String, Table) = Me.TableBuilder.MoveNext()
        ' An empty set means the whole tree under the root is exhausted.
        If (MovedTables.Count = 0) Then Exit While

        'CAREFUL NOT TO ADJUST CURSOR TABLE UNLESS TABLES WITH RELEVANT DATA ARE CHANGED
        Dim IsMatchedDataUpdated As Boolean = BuildCursorTableData_Fill_IsRelevantDataUpdated(MovedTables)

        ' Steps that move only tables with no column on the cursor add no row, but the walk still
        ' goes on.
        If (IsMatchedDataUpdated = True) Then BuildCursorTableData_Fill_UpdateCursorTable(MovedTables)
      End While

      'FINALIZE
      BuildCursorTableData_Fill_FinalizeData()

    End Sub
    Private Sub BuildCursorTableData_Fill_FinalizeData()
      ' Averages must become plain numbers before multipliers run. The multiplier accepts only
      ' numeric, string and empty values and throws for an AverageValue.
      If (Me.IsAggregated) Then BuildCursorTableData_Fill_FinalizeData_FinalizeAggregateValues()
      BuildCursorTableData_Fill_FinalizeData_ApplyMultipliers()
    End Sub
    Private Sub BuildCursorTableData_Fill_FinalizeData_ApplyMultipliers()
      For Each currentColumn As Column In Me.CursorTable.Columns
        Dim cursorColumn As CursorColumn = CType(currentColumn, CursorColumn)
        ' Columns with a multiplier of 1 are left untouched, including value types the update
        ' below would reject.
        If (cursorColumn.MultiplyBy <> 1) Then
          For Each row As Row In Me.CursorTable.Rows
            BuildCursorTableData_Fill_FinalizeData_ApplyMultipliers_UpdateValue(row, cursorColumn)
          Next
        End If
      Next
    End Sub
    Private Sub BuildCursorTableData_Fill_FinalizeData_ApplyMultipliers_UpdateValue(ByVal reportRow As Row, ByVal reportColumn As CursorColumn)
      Dim currentValue As Object = reportRow(reportColumn)
      Dim newValue As Object = Nothing
      If (currentValue Is Nothing OrElse TypeOf currentValue Is DBNull) Then
        newValue = currentValue
      ElseIf (TypeOf currentValue Is Decimal) Then
        newValue = CType(currentValue, Decimal) * reportColumn.MultiplyBy
      ElseIf (TypeOf currentValue Is Integer) Then
        newValue = CType(currentValue, Integer) * reportColumn.MultiplyBy
      ElseIf (TypeOf currentValue Is Short) Then
        newValue = CType(currentValue, Short) * reportColumn.MultiplyBy
      ElseIf (TypeOf currentValue Is Byte) Then
        newValue = CType(currentValue, Byte) * reportColumn.MultiplyBy
      ElseIf (TypeOf currentValue Is Double) Then
        newValue = CType(currentValue, Double) * Convert.ToDouble(reportColumn.MultiplyBy)
      ElseIf (TypeOf currentValue Is Single) Then
        ' The product of a Single and a Double is a Double, so the cell's type changes here.
        newValue = CType(currentValue, Single) * Convert.ToDouble(reportColumn.MultiplyBy)
      ElseIf (TypeOf currentValue Is String) Then
        Try
          ' String values are parsed with Val and come back as Double, so "2.5" with a multiplier
          ' of 4 gives 10.
          newValue = (Val(currentValue) * Convert.ToDouble(reportColumn.MultiplyBy))
        Catch ex As Exception
          newValue = DBNull.Value
        End Try
      Else
        Throw New ApplicationException("Cannot perform a multiply operation for type, " + currentValue.GetType.ToString)
      End If

      reportRow(reportColumn) = newValue
    End Sub
    Private Sub BuildCursorTableData_Fill_FinalizeData_FinalizeAggregateValues()
      For Each colCol As Column In Me.CursorTable.Columns
        Dim cursorColumn As CursorColumn = CType(colCol, CursorColumn)
        If (cursorColumn.DataAggregateOption = Common.Schema.CustomReportTemplateCell.DataAggregateOption.Average) Then
          For Each row As Row In Me.CursorTable.Rows
            Dim averageTotal As AverageValue = CType(row(cursorColumn), AverageValue)
            row(cursorColumn) = averageTotal.CalculateAverage()
          Next
        End If
      Next
    End Sub

    ''' <summary>
    ''' Running total and count for one average cell. ToString prints the current average, so an
    ''' unfinished cell still shows a number.
    ''' </summary>
    Private Class AverageValue
      Public Count As Integer
      Public Total As Object

      Public Overrides Function ToString() As String
        Return StringManip.ObjectToString(CalculateAverage())
      End Function


      Public Function CalculateAverage() As Object

        'SHOW AVRAGE value
        Dim avgDataValue As Object = 0

        ' An empty total averages to 0, not DBNull.
        If (Me.Total Is Nothing OrElse TypeOf Me.Total Is DBNull) Then
          avgDataValue = 0
        ElseIf (TypeOf Me.Total Is Decimal) Then : avgDataValue = CType(Me.Total, Decimal) / Me.Count
        ElseIf (TypeOf Me.Total Is Integer) Then : avgDataValue = CType(Me.Total, Integer) / Me.Count
        ElseIf (TypeOf Me.Total Is Short) Then : avgDataValue = CType(Me.Total, Short) / Me.Count
        ElseIf (TypeOf Me.Total Is Byte) Then : avgDataValue = CType(Me.Total, Byte) / Me.Count
        ElseIf (TypeOf Me.Total Is Double) Then : avgDataValue = CType(Me.Total, Double) / Me.Count
        ElseIf (TypeOf Me.Total Is Single) Then : avgDataValue = CType(Me.Total, Single) / Me.Count
        ElseIf (TypeOf Me.Total Is String) Then
          Try : avgDataValue = (Val(Me.Total) / Me.Count)
          Catch ex As Exception : avgDataValue = DBNull.Value
          End Try
        Else : Throw New ApplicationException("Average is not supported for type, " & Me.Total.GetType.ToString)
        End If

        Return avgDataValue

      End Function

    End Class

    Private Function BuildCursorTableData_Fill_IsRelevantDataUpdated(ByVal dictTablesUpdated As Dictionary(Of String, Table)) As Boolean

      'OK, IF NO COLUMN DATA EXISTS ON A SPECIFIC RECORD, THEN THERE IS NOTHING TO DO ANYWAY
      'JUST SKIP IT

      'SEE IF COLUMN TABLES ARE ON THE LIST OF UPDATED TABLES
      For Each colCol As Column In Me.CursorTable.Columns

        Dim cursorColumn As CursorColumn = CType(colCol, CursorColumn)

        'IF united tables are updated,
        If (dictTablesUpdated.ContainsKey(cursorColumn.TableName)) Then
          Return True
        End If

      Next

      Return False

    End Function
    Private Sub BuildCursorTableData_Fill_UpdateCursorTable(ByVal dictTablesUpdated As Dictionary(Of String, Table))

      'NEW CURSOR ROW
      Dim rowData As Row = Me.CursorTable.NewRow

      'CURRENT DATA ROW - update all columns that have data
      For Each col As Column In Me.CursorTable.Columns

        Dim cursorColumn As CursorColumn = CType(col, CursorColumn)

        'JUST BE SURE VALUE HAS DATA
        rowData(cursorColumn) = Me.TableBuilder.GetDataIfAvailable(cursorColumn)

      Next

      'APPEND OR AGGREGATE
      Dim isRowAggregated As Boolean = False
      If (Me.IsAggregated) Then
        If (Me.CursorTable.Rows.Count > 0) Then
          Dim reportRow As Row = BuildCursorTableData_FindMatchingAggregateRow(rowData)

          'IF MATCHING AGGREGATE RECORD IS FOUND
          If (reportRow IsNot Nothing) Then
            isRowAggregated = True

            'FOUND A MATCHING AGGREGATION ROW, SO UPDATE ROW VALUE
            BuildCursorTableData_DoAggregation(reportRow, rowData, dictTablesUpdated)
          End If
        End If
      End If

      'ADD ROW TO CURSOR TABLE
      If (Not isRowAggregated) Then
        'NEW RECORD, SO WE'RE READY TO JUST ADD NEW RECORD TO THE AGGREGATE
        If (Me.IsAggregated) Then
          BuildCursorTableData_InitializeDataAggregation(rowData)
        End If
        Me.CursorTable.Rows.Add(rowData)
      End If

    End Sub
    Private Function BuildCursorTableData_FindMatchingAggregateRow(ByVal reportRow As Row) As Row
      'IMPORTANT:  THIS METHOD DOES NOT LOOK FOR A MATCHING DATA RECORD IN THE TABLE
      '            IT ONLY LOOKS FOR EXISTING DATAAGGREGATE FIELDS
      '            (IT ASSUMES THAT WE CAN'T HANDLE MORE THAN ONE MATCH BECAUSE OF THE WAY
      '            DATA IS COLLECTED)


      For Each matchRow As Row In Me.CursorTable.Rows

        'ASSUME DATA MATCHES
        Dim isMatchingRowFound As Boolean = True

        ' With no Group column every row matches, so all records fold into the first cursor row.
        For Each col As Column In Me.CursorTable.Columns
          Dim cursorColumn As CursorColumn = CType(col, CursorColumn)

          'CHECK IF CELL IS AN AGGREGATE
          If (cursorColumn.DataAggregateOption = Common.Schema.CustomReportTemplateCell.DataAggregateOption.Group_By) Then
            'DO A MATCH
            If (StringManip.ObjectToString(matchRow(cursorColumn)) <> StringManip.ObjectToString(reportRow(cursorColumn))) Then
              isMatchingRowFound = False
              Exit For
            End If
          End If
        Next

        'IF MATCHING ROW WAS FOUND, THEN RETURN IT
        If (isMatchingRowFound) Then Return matchRow
      Next

      Return Nothing

    End Function
    Private Sub BuildCursorTableData_InitializeDataAggregation(ByVal reportRow As Row)
      For Each col As Column In Me.CursorTable.Columns

        Dim cursorColumn As CursorColumn = CType(col, CursorColumn)

        BuildCursorTableData_InitializeDataAggregation_ProcessColumn(cursorColumn, reportRow)

      Next
    End Sub
    Private Sub BuildCursorTableData_InitializeDataAggregation_ProcessColumn(ByVal cursorColumn As CursorColumn,
                                                                             ByVal reportRow As Row)

      Select Case cursorColumn.DataAggregateOption

        Case Common.Schema.CustomReportTemplateCell.DataAggregateOption.Count
          'ALREADY STARTS COUNT AT 1
          reportRow(cursorColumn) = 1

        Case Common.Schema.CustomReportTemplateCell.DataAggregateOption.Average

          ' The cell holds an AverageValue until FinalizeAggregateValues replaces it. Count starts
          ' at 1, so the later division never sees zero.
          Dim averageTotal As New Cursor.AverageValue
          averageTotal.Count = 1
          averageTotal.Total = reportRow(cursorColumn)
          reportRow(cursorColumn) = averageTotal
      End Select

    End Sub
    Private Sub BuildCursorTableData_DoAggregation(ByVal rowToUpdate As Row,
                                                   ByVal updateSource As Row,
                                                   ByVal dictTablesUpdated As Dictionary(Of String, Table))

      For Each col As Column In Me.CursorTable.Columns

        Dim cursorColumn As CursorColumn = CType(col, CursorColumn)

        BuildCursorTableData_DoAggregation_ProcessColumn(cursorColumn, rowToUpdate, updateSource, dictTablesUpdated)

      Next

    End Sub
    Private Sub BuildCursorTableData_DoAggregation_ProcessColumn(ByVal cursorColumn As CursorColumn,
                                                                 ByVal rowToUpdate As Row,
                                                                 ByVal updateSource As Row,
                                                                 ByVal dictTablesUpdated As Dictionary(Of String, Table))

      'IF THIS TABLE DOES NOT HAVE NEW DATA, NOTHING TO UPDATE
      If (dictTablesUpdated.ContainsKey(cursorColumn.TableName) = False) Then Return

      'NEED TO DO THE AGGREGATION TYPE, BASED ON OPTION SELECTED FOR DISPLAY
      Select Case cursorColumn.DataAggregateOption

        Case Common.Schema.CustomReportTemplateCell.DataAggregateOption.Group_By
          'i'm not sure why we do anything

        Case Common.Schema.CustomReportTemplateCell.DataAggregateOption.Count
          BuildCursorTableData_DoAggregation_ProcessColumn_DoCount(cursorColumn, rowToUpdate)

        Case Common.Schema.CustomReportTemplateCell.DataAggregateOption.Sum
          BuildCursorTableData_DoAggregation_ProcessColumn_DoSum(cursorColumn, rowToUpdate, updateSource)

        Case Common.Schema.CustomReportTemplateCell.DataAggregateOption.Average

          'SAME AS SUM, BUT WE'LL DIVIDE LATER
          BuildCursorTableData_DoAggregation_ProcessColumn_DoAverage(cursorColumn, rowToUpdate, updateSource)

        Case Common.Schema.CustomReportTemplateCell.DataAggregateOption.Minimum
          BuildCursorTableData_DoAggregation_ProcessColumn_DoMinimum(cursorColumn, rowToUpdate, updateSource)

        Case Common.Schema.CustomReportTemplateCell.DataAggregateOption.Maximum
          BuildCursorTableData_DoAggregation_ProcessColumn_DoMaximum(cursorColumn, rowToUpdate, updateSource)

        Case Common.Schema.CustomReportTemplateCell.DataAggregateOption.Combine_In_Cell
          BuildCursorTableData_DoAggregation_ProcessColumn_DoCombineInCell(cursorColumn, rowToUpdate, updateSource)

        ' None never reaches this point during a fill, because IsAggregated is true only when
        ' every column has another option.
        Case Else
          Throw New ApplicationException(cursorColumn.DataAggregateOption.ToString & " is not a recognized data aggregation option.")

      End Select

    End Sub
    Private Sub BuildCursorTableData_DoAggregation_ProcessColumn_DoCount(ByVal cursorColumn As CursorColumn, ByVal rowToUpdate As Row)
      ' The cell must hold the boxed Integer set by initialization, or DirectCast fails. Each
      ' merged record adds 1 even when its own value is empty.
      Dim currValue As Integer = DirectCast(rowToUpdate(cursorColumn), Integer)
      currValue += 1
      rowToUpdate(cursorColumn) = currValue
    End Sub
    Private Sub BuildCursorTableData_DoAggregation_ProcessColumn_DoAverage(ByVal cursorColumn As CursorColumn, ByVal rowToUpdate As Row, ByVal updateSource As Row)
      Dim average As AverageValue = CType(rowToUpdate(cursorColumn), AverageValue)
      Dim rawValue As Object = updateSource(cursorColumn)
      Dim sumValue As Object = BuildCursorTableData_DoAggregation_ProcessColumn_DoSum(average.Total, rawValue)
      average.Total = sumValue
      ' An empty value still raises Count, so it lowers the average as if it were 0.
      average.Count += 1
    End Sub
    Private Sub BuildCursorTableData_DoAggregation_ProcessColumn_DoSum(ByVal cursorColumn As CursorColumn, ByVal rowToUpdate As Row, ByVal updateSource As Row)
      Dim currValue As Object = rowToUpdate(cursorColumn)
      Dim rawValue As Object = updateSource(cursorColumn)
      rowToUpdate(cursorColumn) = BuildCursorTableData_DoAggregation_ProcessColumn_DoSum(currValue, rawValue)
    End Sub
    Private Function BuildCursorTableData_DoAggregation_ProcessColumn_DoSum(ByVal currentValue As Object, ByVal nextValue As Object) As Object
      Dim newValue As Object = Nothing
      ' The first non-empty value fixes the result type. Later values are converted to that type,
      ' with 0 as the fallback.
      If (currentValue Is Nothing) Then
        newValue = nextValue
      ElseIf (TypeOf currentValue Is DBNull) Then
        newValue = nextValue
      ElseIf (TypeOf currentValue Is Decimal) Then
        newValue = CType(currentValue, Decimal) + ConvHelper.TryDecimal(nextValue, 0)
      ElseIf (TypeOf currentValue Is Integer) Then
        newValue = CType(currentValue, Integer) + ConvHelper.TryInteger(nextValue, 0)
      ElseIf (TypeOf currentValue Is Short) Then
        newValue = CType(currentValue, Short) + ConvHelper.TryShort(nextValue, 0)
      ElseIf (TypeOf currentValue Is Byte) Then
        newValue = CType(currentValue, Byte) + ConvHelper.TryByte(nextValue, 0)
      ElseIf (TypeOf currentValue Is Double) Then
        newValue = CType(currentValue, Double) + ConvHelper.TryDouble(nextValue, 0)
      ElseIf (TypeOf currentValue Is Single) Then
        newValue = CType(currentValue, Single) + ConvHelper.TrySingle(nextValue, 0)
      ElseIf (TypeOf currentValue Is String) Then
        Try
          ' Strings are parsed with Val and summed as Double, so "3" and "4.5" give 7.5.
          newValue = Val(currentValue) + Val(nextValue)
        Catch ex As Exception
          newValue = DBNull.Value
        End Try
      Else
        Throw New ApplicationException("Sum is not supported for type, " + currentValue.GetType.ToString)
      End If
      Return newValue
    End Function
    Private Sub BuildCursorTableData_DoAggregation_ProcessColumn_DoMaximum(ByVal cursorColumn As CursorColumn, ByVal rowToUpdate As Row, ByVal updateSource As Row)
      Dim currValue As Object = rowToUpdate(cursorColumn)
      Dim newValue As Object = updateSource(cursorColumn)
      'THIS WAY, IF newValue IS BLANK, WE KNOW CURRVALUE REMAINS
      'IF currValue IS BLANK, THEN WE KNOW THAT newValue REPLACES IT
      If ((currValue Is Nothing) OrElse TypeOf currValue Is DBNull) Then
        'SWITCH
        Dim tempValue As Object = currValue
        ' After the swap, currValue holds the non-empty side when there is one. If both sides are
        ' empty, the result stays empty.
        currValue = newValue
        newValue = tempValue
      End If
      Dim maxValue As Object = Nothing
      If (currValue Is Nothing) Then
        maxValue = newValue
      ElseIf (TypeOf currValue Is DBNull) Then
        maxValue = newValue
      ElseIf (TypeOf currValue Is Decimal) Then
        maxValue = Math.Max(CType(currValue, Decimal), ConvHelper.TryDecimal(newValue, 0))
      ElseIf (TypeOf currValue Is Integer) Then
        maxValue = Math.Max(CType(currValue, Integer), ConvHelper.TryInteger(newValue, 0))
      ElseIf (TypeOf currValue Is Short) Then
        maxValue = Math.Max(CType(currValue, Short), ConvHelper.TryShort(newValue, 0))
      ElseIf (TypeOf currValue Is Byte) Then
        maxValue = Math.Max(CType(currValue, Byte), ConvHelper.TryByte(newValue, 0))
      ElseIf (TypeOf currValue Is Double) Then
        maxValue = Math.Max(CType(currValue, Double), ConvHelper.TryDouble(newValue, 0))
      ElseIf (TypeOf currValue Is Single) Then
        maxValue = Math.Max(CType(currValue, Single), ConvHelper.TrySingle(newValue, 0))
      ElseIf (TypeOf currValue Is String) Then
        newValue = StringManip.ObjectToString(newValue)
        ' Strings compare as text, so "9" is the maximum over "10".
        maxValue = If(currValue.ToString > newValue.ToString, currValue.ToString, newValue.ToString)
      Else
        Throw New ApplicationException("Maximum is not supported for type, " + currValue.GetType.ToString)
      End If
      rowToUpdate(cursorColumn) = maxValue
    End Sub
    Private Sub BuildCursorTableData_DoAggregation_ProcessColumn_DoMinimum(ByVal cursorColumn As CursorColumn, ByVal rowToUpdate As Row, ByVal updateSource As Row)
      Dim currValue As Object = rowToUpdate(cursorColumn)
      Dim newValue As Object = updateSource(cursorColumn)

      'THIS WAY, IF newValue IS BLANK, WE KNOW CURRVALUE REMAINS
      'IF currValue IS BLANK, THEN WE KNOW THAT newValue REPLACES IT
      If ((currValue Is Nothing) OrElse TypeOf currValue Is DBNull) Then
        'SWITCH
        Dim tempValue As Object = currValue
        currValue = newValue
        newValue = tempValue
      End If

      Dim minValue As Object = Nothing
      If (currValue Is Nothing) Then
        minValue = newValue
      ElseIf (TypeOf currValue Is DBNull) Then
        minValue = newValue
      ElseIf (TypeOf currValue Is Decimal) Then
        minValue = Math.Min(CType(currValue, Decimal), ConvHelper.TryDecimal(newValue, 0))
      ElseIf (TypeOf currValue Is Integer) Then
        minValue = Math.Min(CType(currValue, Integer), ConvHelper.TryInteger(newValue, 0))
      ElseIf (TypeOf currValue Is Short) Then
        minValue = Math.Min(CType(currValue, Short), ConvHelper.TryShort(newValue, 0))
      ElseIf (TypeOf currValue Is Byte) Then
        minValue = Math.Min(CType(currValue, Byte), ConvHelper.TryByte(newValue, 0))
      ElseIf (TypeOf currValue Is Double) Then
        minValue = Math.Min(CType(currValue, Double), ConvHelper.TryDouble(newValue, 0))
      ElseIf (TypeOf currValue Is Single) Then
        minValue = Math.Min(CType(currValue, Single), ConvHelper.TrySingle(newValue, 0))
      ElseIf (TypeOf currValue Is String) Then
        newValue = StringManip.ObjectToString(newValue)
        ' Strings compare as text, so "10" is the minimum over "9".
        minValue = If(currValue.ToString < newValue.ToString, currValue.ToString, newValue.ToString)
      Else
        Throw New ApplicationException("Minimum is not supported for type, " + currValue.GetType.ToString)
      End If
      rowToUpdate(cursorColumn) = minValue
    End Sub
    Private Sub BuildCursorTableData_DoAggregation_ProcessColumn_DoCombineInCell(ByVal cursorColumn As CursorColumn, ByVal rowToUpdate As Row, ByVal updateSource As Row)
      Dim currValue As Object = rowToUpdate(cursorColumn)
      Dim newValue As Object = updateSource(cursorColumn)
      Dim combinedValue As Object = Nothing
      If ((currValue Is Nothing) OrElse TypeOf currValue Is DBNull) Then
        combinedValue = newValue
      ElseIf ((newValue Is Nothing) OrElse TypeOf newValue Is DBNull) Then
        combinedValue = currValue
      Else
        ' CellText goes between the two values, and an empty side is skipped, so no separator is
        ' left dangling. "A" and "B" with ", " become "A, B".
        combinedValue = StringManip.ObjectToString(currValue) & cursorColumn.CellText & StringManip.ObjectToString(newValue)
      End If
      rowToUpdate(cursorColumn) = combinedValue
    End Sub

    'ROOT TABLE
    Public Property RootTable() As Table
      Get
        Return m_rootTable
      End Get
      Private Set(ByVal value As Table)
        m_rootTable = value
      End Set
    End Property

    Public Property AnchorRow() As Row
      Get
        Return m_anchorRow
      End Get
      Private Set(ByVal value As Row)
        If (value IsNot Nothing AndAlso value.Table IsNot Me.RootTable) Then Throw New ApplicationException("The anchor row of a data cursor must be in the root table.")
        m_anchorRow = value
      End Set
    End Property


    'CURSOR TABLE BUILDER
    Private Property TableBuilder() As CursorTableBuilder
      Get
        Return m_builder
      End Get
      Set(ByVal value As CursorTableBuilder)
        m_builder = value
      End Set
    End Property

    Public Property Location() As ItemLocation
      Get
        Return m_location
      End Get
      Private Set(ByVal value As ItemLocation)
        m_location = value
      End Set
    End Property

    Public Property IsAggregated() As Boolean
      Get
        Return m_isAggregated
      End Get
      Private Set(ByVal value As Boolean)
        m_isAggregated = value
      End Set
    End Property

    Public ReadOnly Property RowCount() As Integer
      Get
        Return Me.CursorTable.Rows.Count
      End Get
    End Property

    Private Class CursorTablesCollection
      Inherits TablesCollection
      Public Sub New()
        MyBase.New(New Table("Root", String.Empty))
      End Sub
      Public Overrides Sub Add(ByVal p_table As Table)
        Me.Tables.Add(p_table.TableName, p_table)
      End Sub
    End Class

    ''' <summary>
    ''' Walks the table tree depth first from the root, keeping one ItemLocation per table and
    ''' reporting which tables moved on each step.
    ''' </summary>
    Friend Class CursorTableBuilder

      Private m_cursor As Cursor
      Private m_dictLocation As Dictionary(Of String, ItemLocation)

      Friend Sub New(ByVal p_cursor As Cursor)
        Me.Cursor = p_cursor
      End Sub

      Public Property Cursor() As Cursor
        Get
          Return m_cursor
        End Get
        Private Set(ByVal value As Cursor)
          m_cursor = value
        End Set
      End Property
      Private Property Location() As Dictionary(Of String, ItemLocation)
        Get
          Return m_dictLocation
        End Get
        Set(ByVal value As Dictionary(Of String, ItemLocation))
          m_dictLocation = value
        End Set
      End Property


      Public Sub Initialize()
        'ALSO, WE NEED TO INITIALIZE DICTIONARIES USED FOR EFFICIENTLY HANDLING DATA
        Me.Location = New Dictionary(Of String, ItemLocation)

        Initialize_BuildChildStructure(Me.Cursor.RootTable)

        ' The root entry exists only after the recursive build, so the anchor is set afterwards.
        ' The root then starts on the anchor instead of walking every root row.
        Me.Location(Me.Cursor.RootTable.LookupName).AnchorRow = Me.Cursor.AnchorRow
      End Sub
      Private Sub Initialize_BuildChildStructure(ByVal parentTable As Table)
        ' Locations are keyed by LookupName. A table reached twice in the tree makes
        ' Dictionary.Add throw ArgumentException.
        Me.Location.Add(parentTable.LookupName, New ItemLocation(parentTable))

        'LOOP THROUGH OTHER CHILD TABLES
        If (parentTable.HasChildTableCollection = False) Then Return
        For Each childTable As Table In parentTable.ChildTables
          Initialize_BuildChildStructure(childTable)
        Next

      End Sub


      Public Sub BuildCursorTable()

      End Sub


      'MOVE NEXT
      'YOU'LL USE THIS GET THE NEXT ROW, AND THEN CHECK IF COLUMNS WITH DATA ARE NOT NULL
      Public Function MoveNext() As Dictionary(Of String, Table)

        'IF PARENT HAS A CHILD CHECK, THEN 
        Dim rootLocation As Cursor.ItemLocation = Me.Location(Me.Cursor.RootTable.LookupName)

        'FIND RECORD WHERE WE CAN CONTINUE TO LOAD DATA
        Dim tablesUpdated As New Dictionary(Of String, Table)
        MoveNext_UpdateLocation(rootLocation, tablesUpdated)

        Return tablesUpdated

      End Function

      Private Function MoveNext_UpdateLocation(ByVal parentLocation As Cursor.ItemLocation, ByVal dictTablesUpdated As Dictionary(Of String, Table)) As Cursor.ItemLocation.NextResult

        Dim newRecordResult As Cursor.ItemLocation.NextResult = ItemLocation.NextResult.No_More_Data
        Dim differentRecord As Boolean = False

        'GO TO FIRST RECORD IF NO DATA HAS BEEN LOADED
        If (parentLocation.IsInitialized() = False) Then
          newRecordResult = parentLocation.MoveNext()

          differentRecord = (newRecordResult <> ItemLocation.NextResult.No_More_Data)

        ElseIf (parentLocation.CurrentRow Is Nothing) Then
          ' An initialized location with no current row is finished under its present parent, and
          ' its children are not visited.
          Return ItemLocation.NextResult.No_More_Data
        End If

        'DOES PARENT RECORD HAVE CHILD RECORDS?
        If (parentLocation.Table.HasChildTableCollection = True) Then

          newRecordResult = MoveNext_UpdateLocation_UpdateChildren(parentLocation, dictTablesUpdated)

          'IF CURRENT CHILDREN HAVE NO DATA, KEEP LOOKING
          If ((newRecordResult = ItemLocation.NextResult.No_More_Data) AndAlso (differentRecord = False)) Then
            'MOVE TO NEXT ROW IN THE CURRENT TABLE
            newRecordResult = parentLocation.MoveNext()

            'RESET OTHER CHILDREN AND LOOK FOR RECORDS
            If (newRecordResult <> ItemLocation.NextResult.No_More_Data) Then
              differentRecord = True

              'RESET CHILDREN
              MoveNext_UpdateLocation_ResetChildren(parentLocation)

              'KEEP LOOKING FOR CHILDREN WITH DATA
              MoveNext_UpdateLocation_UpdateChildren(parentLocation, dictTablesUpdated)
            End If
          End If

        ElseIf (differentRecord = False) Then
          newRecordResult = parentLocation.MoveNext()

          If (newRecordResult <> ItemLocation.NextResult.No_More_Data) Then differentRecord = True
        End If

        If (differentRecord = True) Then
          'IF A NEW RECORD HAS BEEN LOADED, THEN UPDATE 
          If (parentLocation.CurrentRow.IsDuplicate = False) Then
            If (dictTablesUpdated.ContainsKey(parentLocation.Table.TableName) = False) Then
              dictTablesUpdated.Add(parentLocation.Table.TableName, parentLocation.Table)
            End If
          End If
        End If

        'NOTE:  PARENT CANNOT HAVE DIFFERENT CHILD RECORDS IF THE PARENT RECORD HAS NOT MOVED FORWARD
        Return newRecordResult

      End Function
      Private Function CurrentLocationHasChildRows(ByVal parentLocation As Cursor.ItemLocation, ByVal childTable As Table) As Boolean

        'IF WE ARE RESET, THEN WE MUST ALWAYS ASSUME OUR RECORD POINTER HAS NOT BEEN EVALUATED YET
        If (parentLocation.CurrentRow Is Nothing) Then
          'WE'LL RETURN TRUE HERE SO WE DON'T KEEP LOOKING FOR JUST ONE MORE ITERATION 
          '(NOTHING MORE TO FIND THEN, JUST MOVE CHILD)
          'THIS SECOND TABLE HERE SEEMS TO BE A PROBLEM WITH BLANK RECORDS
          Return parentLocation.Table.HasChildTableCollection
        End If

        If (parentLocation.CurrentRow.HasChildRowsCollectionForTable(childTable)) Then Return True

        Return False

      End Function
      Private Function MoveNext_UpdateLocation_UpdateChildren(ByVal parentLocation As Cursor.ItemLocation,
                                                              ByVal dictTablesUpdated As Dictionary(Of String, Table)) As Cursor.ItemLocation.NextResult

        'RESULTS IGNORED WHEN CHILDREN HAVE NO MORE DATA SINCE PREVIOUS METHODS USING THIS NEED PARENT RESULTS TO MAKE DECISION IN LOOPING
        'RETURNS THE LAST RESULTS SEEN FOR ANY CHILD
        Dim lastResultSeen As Cursor.ItemLocation.NextResult = ItemLocation.NextResult.No_More_Data

        ' Every used child table is advanced in the same step, so sibling tables move side by side
        ' rather than forming every combination. With 3 rows in one sibling and 2 in another, 3
        ' steps carry data, not 6, and on the third the shorter sibling reads DBNull.
        For Each childTable As Table In parentLocation.Table.ChildTables

          'IF CHILD TABLE IS NOT USED, THEN WE DO NOT CARE ABOUT RECORD COUNT
          If (CurrentLocationHasChildRows(parentLocation, childTable) = False) Then Continue For

          'OK, NOW THAT WE KNOW TABLE IS USED, WE NEED TO MOVE TO FIRST RECORD IN EACH TABLE
          'THEN COUNT THE RECORDS

          Dim childLocation As Cursor.ItemLocation = Me.Location(childTable.LookupName)

          '30-01-15
          'NO PROBLEM IF THE PARENT POINTER HAS MOVED FORWARD, SINCE THE CURRENTROW OF CHILD WILL BE SET TO NOTHING
          'IF CURRENTROW POINTER IS THE SAME, THEN WE KNOW WE DO NOT NEED TO SET THE PARENT FOR THE CHILD TABLE
          '(BOTH WOULD ALWAYS BE NOTHING)
          'OTHERWISE, WE'RE SETTING THE PARENT ROW NEEDLESSLY
          If Not childLocation.ParentRow Is parentLocation.CurrentRow Then childLocation.ParentRow = parentLocation.CurrentRow

          'MOVE TO NEXT CHILD DATA
          Dim priorResult As Cursor.ItemLocation.NextResult = lastResultSeen
          lastResultSeen = MoveNext_UpdateLocation(childLocation, dictTablesUpdated)

          If (lastResultSeen = ItemLocation.NextResult.No_More_Data) Then
            ' A child that ran out keeps the earlier result, and an earlier Next_Record_Loaded
            ' wins over later ones. No_More_Data comes back only when every used child returned
            ' it, which is what lets the caller advance the parent.
            lastResultSeen = priorResult
          ElseIf (priorResult = ItemLocation.NextResult.Next_Record_Loaded) Then
            'IF NEW RECORD WAS LOADED, THEN SET STATE TO 
            lastResultSeen = priorResult
          End If


          'IT'S POSSIBLE THAT OUR CHILD HAS NO RECORDS 
          'someone's lastResultSeen has no record


          'NOTE:  REMEMBER TO SKIP CHILDREN AFTER TRYING TO PARENT - IN THIS PARTICULAR CHILD, PARENT YIELDS NO DATA

          'IMPORTANT:
          'PREVIOUS CHILD CANNOT GO BEYOND THE PARENT!
          'PREVIOUS CHILDREN LOCATION CANNOT BE BEYOND PARENT LOCATION

          'OK, WHAT IF WE HAVE 4 CHILDREN WITH PARENT AT RECORD 2
          'SO WE ONLY HAVE ONE CHILD AT RECORD 1
          'HOW DO WE KEEP TRACK OF A MIDDLE CHILD AT RECORD 1?

        Next

        Return lastResultSeen

      End Function
      Private Sub MoveNext_UpdateLocation_ResetChildren(ByVal parentLocation As Cursor.ItemLocation)

        If (parentLocation.Table.HasChildTableCollection = False) Then Return
        For Each childTable As Table In parentLocation.Table.ChildTables

          Dim childLocation As Cursor.ItemLocation = Me.Location(childTable.LookupName)
          ' Reset clears the position but keeps ParentRow. The UpdateChildren call that follows
          ' attaches the parent's new row.
          childLocation.Reset()

          'RESET CHILD CHILDREN
          MoveNext_UpdateLocation_ResetChildren(childLocation)

        Next

      End Sub
      Public Function GetDataIfAvailable(ByVal p_cursorColumn As CursorColumn) As Object

        'NOTE:  IF NO DATA IS LOADED (POINTER ON FIRST RECORD), THEN DATA IS BLANK
        Dim columnLocation As ItemLocation = Me.Location(p_cursorColumn.LookupName)
        ' Every column's LookupName must name a table under the root, or the dictionary lookup
        ' throws KeyNotFoundException.
        Return columnLocation.GetDataIfAvailable(p_cursorColumn.FieldName)

      End Function

    End Class

    ''' <summary>
    ''' Row pointer over one table. It reads INITIAL_ROW_INDEX before the first read and
    ''' OUT_OF_DATA_INDEX once exhausted, until Reset or a new ParentRow rewinds it.
    ''' </summary>
    Public Class ItemLocation

      Public Const OUT_OF_DATA_INDEX As Integer = -2
      Public Const INITIAL_ROW_INDEX As Integer = -1

      Private m_table As Table
      Private m_anchorRow As Row
      Private m_parentRow As Row
      Private p_rowIndex As Integer
      Private m_currentRow As Row

      Public Function Copy() As Cursor.ItemLocation
        Dim newLocation As New Cursor.ItemLocation(Me.Table)
        newLocation.AnchorRow = Me.AnchorRow
        ' ParentRow must be assigned before RowIndex and CurrentRow, because its setter resets
        ' both. In the other order the copy would always start at INITIAL_ROW_INDEX with no
        ' current row.
        newLocation.ParentRow = Me.ParentRow
        newLocation.RowIndex = Me.RowIndex
        newLocation.CurrentRow = Me.CurrentRow
        Return newLocation
      End Function

      Public Sub New(ByVal p_table As Table)
        Me.Table = p_table
        Me.RowIndex = INITIAL_ROW_INDEX
      End Sub

      Public Property Table() As Table
        Get
          Return m_table
        End Get
        Private Set(ByVal value As Table)
          m_table = value
        End Set
      End Property
      Friend Property AnchorRow() As Row
        Get
          Return m_anchorRow
        End Get
        Set(ByVal value As Row)
          m_anchorRow = value
        End Set
      End Property
      Friend Property ParentRow() As Row
        Get
          Return m_parentRow
        End Get
        Set(ByVal value As Row)
          m_parentRow = value
          Me.RowIndex = INITIAL_ROW_INDEX
          Me.CurrentRow = Nothing
        End Set
      End Property
      Friend Property RowIndex() As Integer
        Get
          Return p_rowIndex
        End Get
        Private Set(ByVal value As Integer)
          p_rowIndex = value
        End Set
      End Property
      Friend Property CurrentRow() As Row
        Get
          Return m_currentRow
        End Get
        Private Set(ByVal value As Row)
          m_currentRow = value
        End Set
      End Property

      Public Enum NextResult
        No_More_Data
        First_Row_Loaded
        Next_Record_Loaded
      End Enum

      Public Function IsInitialized() As Boolean
        Return Not (Me.RowIndex = INITIAL_ROW_INDEX)
      End Function
      Public Function MoveNext() As NextResult

        If (Me.RowIndex = OUT_OF_DATA_INDEX) Then
          Return ItemLocation.NextResult.No_More_Data
        End If

        If (Not Me.IsInitialized) Then
          If (Not Me.AnchorRow Is Nothing) Then
            'THE WAY BQ IS DESIGNED RIGHT NOW, THERE WILL ALWAYS BE AT LEAST ONE RECORD
            'SET POINTER TO CURRENT ROW
            If (Me.CurrentRow Is Nothing) Then
              ' Loading the anchor leaves RowIndex at INITIAL_ROW_INDEX. The next call therefore
              ' lands in the Else below, marks the location out of data and keeps CurrentRow on
              ' the anchor. A root with an anchor yields exactly one row, and its child tables
              ' keep reading that anchor as their parent.
              Me.CurrentRow = Me.AnchorRow
              Return ItemLocation.NextResult.First_Row_Loaded
            Else
              Me.RowIndex = OUT_OF_DATA_INDEX
              Return ItemLocation.NextResult.No_More_Data
            End If
          End If
        End If

        Me.RowIndex += 1

        Dim candidateRows As RowsCollection

        ' With no parent row, the location walks every row of its table, which is how the cursor
        ' table itself is read.
        If (Me.ParentRow Is Nothing) Then
          candidateRows = Me.Table.Rows
        Else
          ' A parent with no rows for this table marks the child out of data at once.
          If (Me.ParentRow.HasChildRowsCollectionForTable(Me.Table) = False) Then
            Me.RowIndex = OUT_OF_DATA_INDEX
            Return ItemLocation.NextResult.No_More_Data
          End If
          candidateRows = Me.ParentRow.ChildRows(Me.Table)
        End If

        If (candidateRows.Count > Me.RowIndex) Then
          Me.CurrentRow = candidateRows(Me.RowIndex)
          If Me.RowIndex = 0 Then
            Return ItemLocation.NextResult.First_Row_Loaded
          Else
            Return ItemLocation.NextResult.Next_Record_Loaded
          End If
        Else
          ' With exactly one candidate row, CurrentRow is kept after running out, so that row's
          ' values keep appearing in later cursor rows. With two or more rows it is cleared, and
          ' reads return DBNull.
          Me.RowIndex = OUT_OF_DATA_INDEX
          If (candidateRows.Count = 1) Then
            '30-01-15
            'BECAUSE WE KEEP TABLES THAT ARE IN THE INFO COLUMNS FROM ANCHOR TO TARGET,
            'IT MEANS THAT WE WILL HAVE A TABLE THAT IS PRESENT IN EVERY RECORD.
            'THIS MEANS THAT WE KEEP THE CURRENT ROW IN ORDER TO
            'MAKE SURE THAT WE KNOW WE ARE AT AN EMPTY CHILD TABLE (000)
          Else
            Me.CurrentRow = Nothing
          End If

          Return ItemLocation.NextResult.No_More_Data
        End If

      End Function
      Public ReadOnly Property IsOutOfData() As Boolean
        Get
          Return Me.RowIndex = OUT_OF_DATA_INDEX
        End Get
      End Property
      Public Sub Reset()
        Me.RowIndex = Cursor.ItemLocation.INITIAL_ROW_INDEX
        Me.CurrentRow = Nothing
      End Sub
      Friend Function GetDataIfAvailable(ByVal fieldName As String) As Object

        Dim dataValue As Object
        If Not Me.CurrentRow Is Nothing Then
          dataValue = Me.CurrentRow(fieldName)
        Else
          dataValue = DBNull.Value
        End If

        Return dataValue
      End Function
      Public Function GetDataIfAvailable(ByVal relatedDataProps As CellDataProperties, ByVal cellValues As Common.Helpers.Table.CustomReport.Cell.FieldValueClass) As Object


        'COMPLETE DISCONNECT OF COL NAME FROM PROPERTIES OBJECT
        If (Me.IsOutOfData) Then
          'NO ROW AVAILABLE
          If Me.CurrentRow Is Nothing Then
            ' This overload returns Nothing when out of data with no row, where the field-name
            ' overload returns DBNull.
            Return Nothing
          End If
        End If
        ' The field read is the cursor column name built from table, field and aggregate option,
        ' not the plain field name.
        Dim colName As String = CursorColumn.BuildColumnName(relatedDataProps.TableName, _
                                                             relatedDataProps.FieldName, _
                                                             cellValues.DataAggregateOption)

        Return GetDataIfAvailable(colName)

      End Function
    End Class

  End Class
End Namespace
