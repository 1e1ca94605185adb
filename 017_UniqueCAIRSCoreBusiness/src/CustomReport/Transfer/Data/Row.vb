' Holds the in-memory rows of a report data table and the columns used to fill them. A Row stores
' its values in a dictionary keyed by Column. Each write is checked against the owning Table's
' columns. A Row can also hold one RowsCollection of child rows for each child table of that
' Table. RowsCollection keeps rows under integer keys equal to their insertion position, and its
' two-argument Add also files a row under a parent row, creating the parent's child collection
' when needed. CursorColumn is a Column whose name is built from a source table, a field and an
' aggregate option.
Namespace CustomReport.Transfer.Data
    <Serializable()> _
    Public Class Row

#Region "Constructor"
        Friend Sub New(ByVal p_table As Table)
            MyBase.New()

            Table = p_table
        End Sub
#End Region

#Region "Properties"
        Public Property Table As Table
            Get
                Return m_table
            End Get
            Private Set(value As Table)
                m_table = value
            End Set
        End Property
        Private m_table As Table

        ''' <summary>
        ''' A column has an entry here only after it has been assigned, even if it was assigned
        ''' Nothing; ToString walks these entries.
        ''' </summary>
        Private m_data As New Dictionary(Of Column, Object)
#End Region

#Region "Public Methods"
        ''' <summary>
        ''' Reading an unassigned or foreign column returns Nothing instead of throwing, because
        ''' TryGetValue leaves itm at Nothing.
        ''' </summary>
        Default Public Property Item(ByVal p_column As Column) As Object
            Get
                Dim itm As Object = Nothing

                m_data.TryGetValue(p_column, itm)

                Return itm
            End Get
            Set(ByVal value As Object)
                ' Membership is checked by ColumnsCollection.Contains(Column), which scans the
                ' table's columns rather than looking up the name.
                If (Not Table.Columns.Contains(p_column)) Then Throw New ApplicationException(p_column.ColumnName & " does not belong to table, " & Table.TableName)

                m_data(p_column) = value
            End Set
        End Property

        ''' <summary>
        ''' Resolves the name through the table's columns and delegates to the Column indexer.
        ''' Reading an unknown name returns Nothing, but writing one throws KeyNotFoundException
        ''' from the dictionary lookup before any value is stored.
        ''' </summary>
        Default Public Property Item(ByVal p_columnName As String) As Object
            Get
                If (Not Table.Columns.Contains(p_columnName)) Then Return Nothing

                Dim itm As Column = Table.Columns(p_columnName)
                Return Me.Item(itm)
            End Get
            Set(value As Object)
                Dim itm As Column = Table.Columns(p_columnName)
                Me.Item(itm) = value
            End Set
        End Property

#End Region

#Region "Child row(s)"
        ''' <summary>
        ''' Created on first use by InitializeChildRowsCollectionForTable, with one RowsCollection
        ''' per child Table; it stays Nothing for rows that never get children.
        ''' </summary>
        Private m_childRows As Dictionary(Of Table, RowsCollection)
        ''' <summary>
        ''' Check this before reading ChildRows, whose getter throws when the dictionary is Nothing
        ''' or lacks the table; RowsCollection.Add does this check.
        ''' </summary>
        Public ReadOnly Property HasChildRowsCollectionForTable(ByVal p_table As Table) As Boolean
            Get
                If (m_childRows Is Nothing) Then Return False
                If (Not m_childRows.ContainsKey(p_table)) Then Return False
                If (m_childRows(p_table) Is Nothing) Then Return False

                Return True
            End Get
        End Property

        ''' <summary>
        ''' The child table must already be registered in this row's Table.ChildTables, through
        ''' InitializeChildTableCollection and then TablesCollection.Add. Calling this twice for the
        ''' same table throws ArgumentException from Dictionary.Add.
        ''' </summary>
        Public Sub InitializeChildRowsCollectionForTable(ByVal p_childTable As Table)
            If (Not Table.HasChildTableCollection) Then Throw TableDoesNotExistInChildTablesCollection(p_childTable)
            If (Not Table.ChildTables.ContainsValue(p_childTable)) Then Throw TableDoesNotExistInChildTablesCollection(p_childTable)

            If (m_childRows Is Nothing) Then m_childRows = New Dictionary(Of Table, RowsCollection)
            m_childRows.Add(p_childTable, New RowsCollection(p_childTable))
        End Sub


        Private Function TableDoesNotExistInChildTablesCollection(ByVal p_childTable As Table) As ApplicationException
            Return New ApplicationException("The table, " & p_childTable.TableName & " does not exist in the related child table collection.")
        End Function

        ''' <summary>
        ''' There is no null or key check here: if no child collection was ever created, a
        ''' NullReferenceException is raised, and an unregistered table raises KeyNotFoundException.
        ''' </summary>
        Public Property ChildRows(ByVal p_table As Table) As RowsCollection
            Get
                Return m_childRows(p_table)
            End Get
            Private Set(ByVal value As RowsCollection)
                m_childRows(p_table) = value
            End Set
        End Property

#End Region


        Public Property IsDuplicate As Boolean

        ''' <summary>
        ''' Creates an unattached row of the same table and assigns every column of that table, so
        ''' columns never written on the source become explicit Nothing entries in the copy. Value
        ''' objects are assigned as they are, not cloned. Child rows are not carried over and
        ''' IsLoadFinalized starts False. The copy is not added to any RowsCollection.
        ''' </summary>
        Public Function Copy() As Row
            Dim p_row As New Data.Row(Table)
            For Each itmColumn As Column In Table.Columns
                p_row(itmColumn) = Me(itmColumn)
            Next

            p_row.IsDuplicate = True

            Return p_row
        End Function

        ''' <summary>
        ''' Builds entries of the form Name: 'text', joined by a comma and a space. A non-Nothing
        ''' value gets its runtime type appended; for example, an Integer adds (System.Int32). A
        ''' Nothing value gets no type suffix.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim strText As New System.Text.StringBuilder()

            For Each kvp As KeyValuePair(Of Column, Object) In m_data
                If (strText.Length > 0) Then strText.Append(", ")

                strText.Append(kvp.Key.ColumnName)
                strText.Append(": '")
                strText.Append(Utilities.StringManip.ObjectToString(kvp.Value))
                strText.Append("'")

                If (kvp.Value IsNot Nothing) Then
                    strText.Append(" (")
                    strText.Append(kvp.Value.GetType().ToString())
                    strText.Append(")")
                End If
            Next

            Return strText.ToString
        End Function

        ''' <summary>
        ''' When true this object is considered immutable, and no modifications can be made to its content.
        ''' This property turns true after the data is entirely populated and does not change.
        ''' </summary>
        Public Property IsLoadFinalized As Boolean

    End Class


    ''' <summary>
    ''' Rows are keyed by insertion position, so keys run from 0 to Count-1. Only Clear removes
    ''' rows, and it removes all of them, which keeps the keys contiguous.
    ''' </summary>
    <Serializable()> _
    Public Class RowsCollection
        Implements IEnumerable(Of Row)

#Region "Constructor"
        Friend Sub New(ByVal p_Table As Table)
            MyBase.New()

            Table = p_Table
            Rows = New Dictionary(Of Integer, Row)
        End Sub
#End Region

#Region "Properties"
        Public Property Table As Table
            Get
                Return m_table
            End Get
            Private Set(value As Table)
                m_table = value
            End Set
        End Property
        Private m_table As Table
#End Region


#Region "GetEnumerator"
        ''' <summary>
        ''' Enumerates the dictionary's values; adding or clearing during a For Each throws
        ''' InvalidOperationException.
        ''' </summary>
        Private Function GetEnumerator() As IEnumerator(Of Row) Implements IEnumerable(Of Row).GetEnumerator
            Return Rows.Values.GetEnumerator
        End Function

        Private Function GetIEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
            Return Rows.Values.GetEnumerator
        End Function
#End Region

        ''' <summary>
        ''' Returns a separate list, so later Adds to this collection do not change it.
        ''' </summary>
        Public Function ToList() As List(Of Row)
            Dim lstRows As New List(Of Row)

            For Each row As Row In Me
                lstRows.Add(row)
            Next

            Return lstRows
        End Function

        Private Property Rows As Dictionary(Of Integer, Row)

        Public Sub Add(ByVal p_row As Row)
            ' Rejects a row created for a different Table object, so a collection only ever holds
            ' rows of its own table.
            If (p_row.Table IsNot Table) Then Throw New ApplicationException("This row already belongs to another table.")
            ' Scans the existing rows so the same Row cannot take two positions; Row does not
            ' override Equals, so this compares references.
            If (Rows.ContainsValue(p_row)) Then Throw New ApplicationException("This row has already been added to this collection.")

            ' Using Count as the key works because rows are only appended or all cleared; after
            ' three adds the keys are 0, 1 and 2, and the next row gets 3.
            Rows.Add(Rows.Count, p_row)
        End Sub

        ''' <summary>
        ''' Adds the row here first, so a table mismatch or a duplicate throws before the parent is
        ''' touched. If the parent step then throws because the child table is not registered under
        ''' the parent's table, the row stays in this collection. A Nothing parent makes this the
        ''' same as the one-argument Add.
        ''' </summary>
        Public Sub Add(ByVal p_row As Row, ByVal p_parentRow As Row)
            Add(p_row)

            If (p_parentRow IsNot Nothing) Then
                ' add as child row
                Dim tblChild As Table = p_row.Table

                ' add child row collection, if it does not exist
                If (Not p_parentRow.HasChildRowsCollectionForTable(tblChild)) Then
                    p_parentRow.InitializeChildRowsCollectionForTable(tblChild)
                End If

                ' add child row
                p_parentRow.ChildRows(tblChild).Add(p_row)
            End If
        End Sub

        ''' <summary>
        ''' After Clear the next Add starts again at key 0; rows already filed in a parent's child
        ''' collections are not affected.
        ''' </summary>
        Friend Sub Clear()
            Rows.Clear()
        End Sub

        ''' <summary>
        ''' Looks up by key, so an index outside 0 to Count-1 throws KeyNotFoundException rather
        ''' than ArgumentOutOfRangeException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return Rows.Item(index)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column for one report cell's source field; the same field with two different aggregate
    ''' options gives two distinct column names.
    ''' </summary>
    Public Class CursorColumn
        Inherits Column

        ''' <summary>
        ''' BuildColumnName reads TableName, FieldName and DataAggregateOption, so ColumnName must
        ''' be assigned after them.
        ''' </summary>
        Public Sub New(ByVal p_cellData As CellDataProperties, ByVal p_dataAggregateOption As Common.Schema.CustomReportTemplateCell.DataAggregateOption, ByVal p_multiplyBy As Decimal, p_cellText As String)
            TableName = p_cellData.TableName
            FieldName = p_cellData.FieldName
            LookupName = p_cellData.InMemoryResolvedTableName
            DataAggregateOption = p_dataAggregateOption
            CellText = p_cellText
            MultiplyBy = p_multiplyBy
            ColumnName = BuildColumnName()
        End Sub

        Private Function BuildColumnName() As String
            Return BuildColumnName(TableName, FieldName, DataAggregateOption)
        End Function

        ''' <summary>
        ''' Shared so callers can compute the same key from raw values; for example, table Orders,
        ''' field Total and an option whose ToString is Sum give Orders.Total-Sum. Enum ToString
        ''' gives the member name, or the number when the value has no name.
        ''' </summary>
        Friend Shared Function BuildColumnName(ByVal p_tableName As String, ByVal p_fieldName As String, ByVal p_dataAggregateOption As Common.Schema.CustomReportTemplateCell.DataAggregateOption) As String
            Return p_tableName & "." & p_fieldName & "-" & p_dataAggregateOption.ToString
        End Function

        ''' <summary>
        ''' Unlike the other properties this one has a public setter, but changing it after
        ''' construction does not rebuild ColumnName.
        ''' </summary>
        Public Property FieldName As String

        ''' <summary>
        ''' Taken from the cell data's InMemoryResolvedTableName, not from TableName.
        ''' </summary>
        Public Property LookupName As String
            Get
                Return m_lookupName
            End Get
            Private Set(value As String)
                m_lookupName = value
            End Set
        End Property
        Private m_lookupName As String

        Public Property TableName As String
            Get
                Return m_tableName
            End Get
            Private Set(value As String)
                m_tableName = value
            End Set
        End Property
        Private m_tableName As String

        Public Property DataAggregateOption As Common.Schema.CustomReportTemplateCell.DataAggregateOption
            Get
                Return m_dataAggregateOption
            End Get
            Private Set(value As Common.Schema.CustomReportTemplateCell.DataAggregateOption)
                m_dataAggregateOption = value
            End Set
        End Property
        Private m_dataAggregateOption As Common.Schema.CustomReportTemplateCell.DataAggregateOption

        Public Property MultiplyBy As Decimal
            Get
                Return m_multiplyBy
            End Get
            Private Set(value As Decimal)
                m_multiplyBy = value
            End Set
        End Property
        Private m_multiplyBy As Decimal

        Public Property CellText As String
            Get
                Return m_cellText
            End Get
            Private Set(value As String)
                m_cellText = value
            End Set
        End Property
        Private m_cellText As String
    End Class

End Namespace
