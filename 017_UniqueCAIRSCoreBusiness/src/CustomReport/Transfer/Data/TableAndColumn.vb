' Defines the schema side of the custom-report data model. A Table owns a name-keyed
' ColumnsCollection, a RowsCollection, an optional TablesCollection of child tables and, once it
' has a parent, a ParentRelationship listing the column pairs that join it to that parent.
' TablesCollection.Add sets the child's ParentTable, which creates an empty ParentRelationship, so
' column pairs are added after that call. Adding a column raises an event that Table handles by
' clearing its cached comma-separated SELECT field list, which is rebuilt on the next read.
Imports Unique.CAIRS.Common

Namespace CustomReport.Transfer.Data

    ''' <summary>
    ''' Columns are keyed by ColumnName, so names must be unique within a table and name lookups are
    ''' exact dictionary matches.
    ''' </summary>
    <Serializable()> _
    Public Class ColumnsCollection
        Implements IEnumerable(Of Column)

        Friend Sub New(ByVal p_table As Table)
            Table = p_table
            Columns = New Dictionary(Of String, Column)
        End Sub

#Region "Properties"
        Public Property Table As Table
            Get
                Return m_Table
            End Get
            Private Set(value As Table)
                m_Table = value
            End Set
        End Property
        Private m_Table As Table

        Private Property Columns As Dictionary(Of String, Column)

#End Region

        Private Function GetEnumerator() As IEnumerator(Of Column) Implements IEnumerable(Of Column).GetEnumerator
            Return Columns.Values.GetEnumerator
        End Function

        Private Function GetIEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
            Return Columns.Values.GetEnumerator
        End Function

#Region "Events"
        ''' <summary>
        ''' Friend, so only this assembly can subscribe; Table handles it through its WithEvents
        ''' field to clear FieldsForSQLSelect.
        ''' </summary>
        Friend Event ColumnsCollectionChanged(ByVal sender As Object, ByVal e As EventArgs)
#End Region

        ''' <summary>
        ''' Assigns the owning table before inserting, so a duplicate ColumnName throws
        ''' ArgumentException from Dictionary.Add after the column's Table has already been changed,
        ''' and no event is raised.
        ''' </summary>
        Public Sub Add(ByVal p_column As Column)
            p_column.Table = Table
            Columns.Add(p_column.ColumnName, p_column)

            RaiseEvent ColumnsCollectionChanged(Me, New EventArgs)
        End Sub


        ''' <summary>
        ''' Throws KeyNotFoundException for an unknown name; TryGetValue and Contains(String) do not
        ''' throw.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal columnName As String) As Column
            Get
                Return Columns.Item(columnName)
            End Get
        End Property

        Public Function TryGetValue(ByVal columnName As String, ByRef value As Column) As Boolean
            Return Columns.TryGetValue(columnName, value)
        End Function


        ''' <summary>
        ''' Scans all columns using the default equality of Column, while the String overload does a
        ''' direct key lookup.
        ''' </summary>
        Public Function Contains(ByVal p_column As Column) As Boolean
            Return Columns.ContainsValue(p_column)
        End Function

        Public Function Contains(ByVal p_columnKey As String) As Boolean
            Return Columns.ContainsKey(p_columnKey)
        End Function


    End Class

    ''' <summary>
    ''' Columns, Rows and CustomSearchList exist from construction. ChildTables exists only after
    ''' InitializeChildTableCollection. ParentTable and ParentRelationship are set only once the
    ''' table is added to another table's ChildTables.
    ''' </summary>
    <Serializable()> _
    Public Class Table

        ''' <summary>
        ''' LookupName is the name followed by the suffix, for example Person and _2 give Person_2;
        ''' a Nothing suffix leaves it equal to the name, because VB concatenation treats Nothing as
        ''' empty.
        ''' </summary>
        Public Sub New(ByVal p_tableName As String, ByVal p_lookupSuffix As String)
            LookupName = p_tableName & p_lookupSuffix
            TableName = p_tableName

            ' Assigning through the Columns setter stores into the WithEvents field, which
            ' attaches the ColumnsCollectionChanged handler below.
            Columns = New ColumnsCollection(Me)
            Rows = New RowsCollection(Me)
            m_CustomSearchList = New Generic.List(Of ICustomSearchBuilder)
        End Sub

#Region "Properties"
        Public Property Caption As String
        Public Property LookupName As String

        Public Property Columns As ColumnsCollection
            Get
                Return m_columns
            End Get
            Private Set(value As ColumnsCollection)
                m_columns = value
            End Set
        End Property
        Private WithEvents m_columns As ColumnsCollection
#End Region

        Public Property TableName As String
            Get
                Return m_tableName
            End Get
            Private Set(value As String)
                m_tableName = value
            End Set
        End Property
        Private m_tableName As String

        Public Property Rows As RowsCollection
            Get
                Return m_rows
            End Get
            Private Set(value As RowsCollection)
                m_rows = value
            End Set
        End Property
        Private m_rows As RowsCollection


#Region "NewRow"
        Public Function NewRow() As Row
            Return New Row(Me)
        End Function
#End Region

#Region "ParentTable"
        ''' <summary>
        ''' The Friend setter is called by TablesCollection.Add.
        ''' </summary>
        Public Property ParentTable As Table
            Get
                Return m_parentTable
            End Get
            Friend Set(value As Table)
                ' Once a parent is set, any later assignment throws, even assigning the same table
                ' again: Nothing raises NullReferenceException and any other table raises
                ' ApplicationException. While no parent is set, assigning Nothing is allowed and
                ' only recreates an empty ParentRelationship.
                If (Not (m_parentTable Is Nothing)) Then
                    If (value Is Nothing) Then
                        Throw New NullReferenceException("Parent table cannot be set to a null value.")
                    Else
                        Throw New ApplicationException("Table " & TableName & " already belongs to table, " & m_parentTable.TableName & ", and cannot also belong to table, " & value.TableName & ".")
                    End If
                End If

                ' Each accepted assignment starts a fresh, empty relationship list; column pairs
                ' are then added through ParentRelationship.Add.
                ParentRelationship = New ParentRelationship(Me)
                m_parentTable = value
            End Set
        End Property
        Private m_parentTable As Table
#End Region

        Private m_parentRelationship As ParentRelationship
        Public Property ParentRelationship As ParentRelationship
            Get
                Return m_parentRelationship
            End Get
            Private Set(value As ParentRelationship)
                m_parentRelationship = value
            End Set
        End Property

        Public ReadOnly Property HasChildTableCollection As Boolean
            Get
                Return (ChildTables IsNot Nothing)
            End Get
        End Property
        ''' <summary>
        ''' Must run before children are added and before Row.InitializeChildRowsCollectionForTable,
        ''' which throws when this collection is missing; a second call throws.
        ''' </summary>
        Public Sub InitializeChildTableCollection()
            If (HasChildTableCollection) Then
                Throw New ApplicationException("Child collection is already initialized")
            End If

            ChildTables = New TablesCollection(Me)
        End Sub
        Public Property ChildTables As TablesCollection
            Get
                Return m_childTables
            End Get
            Private Set(value As TablesCollection)
                m_childTables = value
            End Set
        End Property
        Private m_childTables As TablesCollection


        ''' <summary>
        ''' The backing field starts as Nothing, which VB's &lt;&gt; treats as equal to
        ''' String.Empty, so the first read builds the list. When every column is excluded the
        ''' result is empty, and it is rebuilt on every read.
        ''' </summary>
        Public ReadOnly Property FieldsForSQLSelect() As String
            Get
                If m_fieldsForSQLSelect <> String.Empty Then
                    Return m_fieldsForSQLSelect
                Else
                    m_fieldsForSQLSelect = BuildFieldListForSQLSelect()

                    Return m_fieldsForSQLSelect
                End If
            End Get
        End Property
        Private m_fieldsForSQLSelect As String

        Private Sub ResetFieldsForSQLSelect()
            m_fieldsForSQLSelect = String.Empty
        End Sub

        ''' <summary>
        ''' Runs after each ColumnsCollection.Add, so the next FieldsForSQLSelect read includes the
        ''' new column.
        ''' </summary>
        Private Sub m_columns_ColumnsCollectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_columns.ColumnsCollectionChanged
            ResetFieldsForSQLSelect()
        End Sub


        ''' <summary>
        ''' Joins the ColumnName of each column not marked ExcludeFromSelectQuery with bare commas
        ''' and no quoting; for example, columns A, B (excluded) and C give A,C.
        ''' </summary>
        Private Function BuildFieldListForSQLSelect() As String
            Dim actualFields As New System.Text.StringBuilder()
            Dim firstField As Boolean = True

            For Each thisColumn As Column In Columns
                If thisColumn.ExcludeFromSelectQuery Then Continue For

                If firstField Then
                    firstField = False
                Else
                    actualFields.Append(",")
                End If

                actualFields.Append(thisColumn.ColumnName)
            Next

            Return actualFields.ToString
        End Function


        ''' <summary>
        ''' Created once in the constructor; the property returns the list itself, so callers add
        ''' builders to it directly.
        ''' </summary>
        Private m_CustomSearchList As Generic.List(Of ICustomSearchBuilder)
        Public ReadOnly Property CustomSearchList As Generic.List(Of ICustomSearchBuilder)
            Get
                Return m_CustomSearchList
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Ordered list of the column pairs that join this table to its parent; Table creates one only
    ''' when it is given a parent, so root tables have none.
    ''' </summary>
    <Serializable()> _
    Public Class ParentRelationship
        Implements IEnumerable(Of RelatedColumns)

        Public Sub New(ByVal p_table As Table)
            MyBase.New()

            Table = p_table
            m_lstRelationship = New List(Of RelatedColumns)
        End Sub

#Region "Properties"
        Friend Property Table As Table
            Get
                Return m_table
            End Get
            Private Set(value As Table)
                m_table = value
            End Set
        End Property
        Private m_table As Table
#End Region

        Private m_lstRelationship As List(Of RelatedColumns)


        ''' <summary>
        ''' Defaults the pair's type to DbType.Guid; use the three-argument overload for any other
        ''' type.
        ''' </summary>
        Public Sub Add(ByVal p_parentColumnName As String, ByVal p_relatedColumnName As String)
            Add(p_parentColumnName, p_relatedColumnName, DbType.Guid)
        End Sub

        Public Sub Add(ByVal p_parentColumnName As String, ByVal p_relatedColumnName As String, ByVal p_dataType As DbType)
            m_lstRelationship.Add(New RelatedColumns(p_parentColumnName, p_relatedColumnName, p_dataType))
        End Sub


        Public ReadOnly Property Count As Integer
            Get
                Return m_lstRelationship.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of RelatedColumns) Implements IEnumerable(Of RelatedColumns).GetEnumerator
            Return m_lstRelationship.GetEnumerator
        End Function

        Private Function GetIEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstRelationship.GetEnumerator
        End Function

    End Class

    ''' <summary>
    ''' The names are fixed after construction while DataType can still be set publicly; the Friend
    ''' constructor means instances come from ParentRelationship.Add.
    ''' </summary>
    <Serializable()> _
    Public Class RelatedColumns


        Friend Sub New(ByVal p_parentColumnName As String, ByVal p_relatedColumnName As String, ByVal p_dataType As DbType)
            MyBase.New()

            ParentColumnName = p_parentColumnName
            RelatedColumnName = p_relatedColumnName
            DataType = p_dataType
        End Sub

#Region "Properties"

        Public Property ParentColumnName As String
            Get
                Return m_parentColumnName
            End Get
            Private Set(value As String)
                m_parentColumnName = value
            End Set
        End Property
        Private m_parentColumnName As String


        Public Property RelatedColumnName As String
            Get
                Return m_relatedColumnName
            End Get
            Private Set(value As String)
                m_relatedColumnName = value
            End Set
        End Property
        Private m_relatedColumnName As String


        Public Property DataType As DbType
            Get
                Return m_dataType
            End Get
            Set(value As DbType)
                m_dataType = value
            End Set
        End Property
        Private m_dataType As DbType

#End Region


    End Class

    ''' <summary>
    ''' Child tables of one parent, keyed by TableName; the Overridable Add and Protected Tables let
    ''' subclasses change how children are stored.
    ''' </summary>
    <Serializable()> _
    Public Class TablesCollection
        Implements IEnumerable(Of Table)

        Friend Sub New(ByVal p_parentTable As Table)
            ParentTable = p_parentTable
            Tables = New Dictionary(Of String, Table)
        End Sub

#Region "Relationships"
        Public Property ParentTable As Table
            Get
                Return m_parentTable
            End Get
            Private Set(value As Table)
                m_parentTable = value
            End Set
        End Property
        Private m_parentTable As Table
#End Region

#Region "Data"
        Protected Property Tables As Dictionary(Of String, Table)
#End Region

#Region "GetEnumerator"
        Private Function GetEnumerator() As IEnumerator(Of Table) Implements IEnumerable(Of Table).GetEnumerator
            Return Tables.Values.GetEnumerator
        End Function

        Private Function GetIEnumerator() As System.Collections.IEnumerator Implements IEnumerable.GetEnumerator
            Return Tables.Values.GetEnumerator
        End Function

#End Region

        ''' <summary>
        ''' Sets the parent first, so a table that already has a parent throws before it is stored.
        ''' A duplicate TableName then throws ArgumentException from Dictionary.Add, after the
        ''' parent link and ParentRelationship were already set on the new table.
        ''' </summary>
        Public Overridable Sub Add(ByVal p_table As Table)
            p_table.ParentTable = ParentTable
            Tables.Add(p_table.TableName, p_table)
        End Sub

        ''' <summary>
        ''' Throws KeyNotFoundException for an unknown name; ContainsKey or TryGetValue avoid that.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal p_tableName As String) As Table
            Get
                Return Tables.Item(p_tableName)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Tables.Count
            End Get
        End Property

        Public Function ContainsKey(ByVal tableName As String) As Boolean
            Return Tables.ContainsKey(tableName)
        End Function

        ''' <summary>
        ''' Scans the tables using Table's default equality;
        ''' Row.InitializeChildRowsCollectionForTable uses this to check that a child table is
        ''' registered.
        ''' </summary>
        Public Function ContainsValue(ByVal p_table As Table) As Boolean
            Return Tables.ContainsValue(p_table)
        End Function

        Public Function TryGetValue(ByVal tableName As String, ByRef tblChild As Table) As Boolean
            Return Tables.TryGetValue(tableName, tblChild)
        End Function
    End Class

End Namespace
