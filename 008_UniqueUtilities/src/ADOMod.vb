Option Strict On
Option Explicit On

Imports System.Text
Imports System.Runtime.CompilerServices
Imports System.Data.SqlClient
Imports System.Data
Imports System
Imports System.Reflection
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Unique.Utilities.Reflection
Imports Unique.Utilities.Search

''' <summary>
''' Provides System.Data related helper methods
''' </summary>
''' <remarks></remarks>
Public Class ADOMod

    ''' <summary>
    ''' Applied only to generated names; custom names are never shortened.
    ''' </summary>
    Public Const gc_IndexNameMaxLength As Integer = 64
    Private Const mc_SELECT As String = "SELECT "
    Private Const mc_FROM As String = " FROM "

    ''' <summary>
    ''' The first member is the default (0) for any args object that does not set a clustering
    ''' option.
    ''' </summary>
    Public Enum ClusterType
        Primary_Key_Is_Clustered
        Clustered_NonPrimary
        NonClustered
        Primary_NonClustered
        ' Other names the code uses for the same options.
        Clustered = Clustered_NonPrimary
        ClusteredIfPKAllowsIt = Primary_Key_Is_Clustered
        NONCLUSTERED_RELOAD = NonClustered
        NONCLUSTERED_LINK = Primary_NonClustered
        Non_Clustered = NonClustered
        Cluster = Clustered_NonPrimary
        NonCluster = NonClustered
        Nonclusterd = NonClustered
        ' Non-clustered constraints in the schema classes that name no clustering.
        None = NonClustered
        ' The default: the primary key takes the clustered index when the table allows it.
        NotSpecified = Primary_Key_Is_Clustered
        Optional_Use_IdentityGUID = Primary_Key_Is_Clustered
        UseClusteredOption = Primary_Key_Is_Clustered
        ClusterEachIndex = Primary_Key_Is_Clustered
    End Enum

    ''' <summary>
    ''' Member names are used as ExtendedProperties keys through ToString; renaming one changes the
    ''' stored key.
    ''' </summary>
    Public Enum ColumnDefaultConstraintProperties
        [Default]
        ' Other names the code uses for the same key.
        DefaultEnum = [Default]
        DefaultValueCode = [Default]
    End Enum

    Public Enum EnumIndexExtendedProperties
        IsUnique
        IndexNulls
        IncludeFields
        ClusteringOption
        FileGroup
        CustomIndexFieldList
        AllowDuplicates = 8
        AllowDBNNull = 9
        ' Other names the code uses for the same keys.
        ClusterType = ClusteringOption
        FileGroupName = FileGroup
        INCLUDECOLUMNS = IncludeFields
        INDEX_COLUMNS = CustomIndexFieldList
        ' 010 TableCreation reads these two and passes them to AddUniqueConstraint.Add as isUnique and IndexNulls.
        AllowIndex = IsUnique
        AllowPrimaryKey = IndexNulls
    End Enum

    Public Interface ISQLBuilder
        Sub Reset()

        Sub CreateRawSQLText(ByVal sqlText As String)

        Sub AddRawSQLText(ByVal sqlText As String)

        Sub AddCommaToSQLText()

        Sub AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterValue As Object, ByVal parameterDataType As DbType)

        Sub AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterName As String, ByVal parameterValue As Object, ByVal parameterDataType As DbType, Optional ByVal renameParameterIfDuplicate As Boolean = True)

        Sub AddSQLExpression(ByVal fieldName As String, ByVal [operator] As String, ByVal parameterName As String, ByVal parameterValue As Object, ByVal parameterDataType As DbType, ByVal SqlSimpleFunction As Search.SimpleSqlFunctionType, Optional ByVal renameParameterIfDuplicate As Boolean = True)
        Sub AddSqlTopStatement(recordCount As Integer)
        Sub AddSQLParameter(parameterName As String, ByVal parameterValue As Object, ByVal parameterDataType As DbType)
        Sub AddWhereClauseFromSearchGroup(ByVal searchGroup As Search.Group, Optional ByVal p_addWhereClause As Boolean = True)

        Sub AddWhereClauseFromSearchGroup(ByVal searchGroup As Search.Group, ByVal searchKeywordPrefix As Search.Keyword)


        Sub AddSearchGroup(ByVal searchGroup As Search.Group)

        Sub AddSearchClauseKeyword(ByVal whichKeyword As Search.Keyword)

        Sub AddSQLExpression(searchItem As Search.Item)

        Sub AddSQLNullExpression(fieldName As String, [operator] As String)

        ReadOnly Property GetSqlQuery() As String

        Function ReturnSqlTopStatement(recordCount As Integer) As String
    End Interface

    ''' <summary>
    ''' An instance to hold in a With block. Every member is Shared, so the instance only gives the
    ''' block a target: With ADOMod.GetADOMod : .CreateUNIQUEConstraint(...) : End With.
    ''' </summary>
    Public Shared Function GetADOMod() As ADOMod
        Return New ADOMod()
    End Function

    Public Shared ReadOnly Property [SELECT] As String
        Get
            Return mc_SELECT
        End Get
    End Property

    ''' <summary>
    ''' FROM carries a space on both sides and SELECT a trailing one, so SELECT &amp; "a" &amp; FROM
    ''' &amp; "t" gives SELECT a FROM t.
    ''' </summary>
    Public Shared ReadOnly Property FROM As String
        Get
            Return mc_FROM
        End Get
    End Property

    ''' <summary>
    ''' Sample string for Access 2003.  For 2007 and on see ConnectionStringAccess2007.
    ''' </summary>
    ''' <param name="PathAndFileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConnectionStringAccess(ByVal PathAndFileName As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & PathAndFileName
    End Function

    Public Shared Function ConnectionStringAccess2007(ByVal PathAndFileName As String) As String
        Return "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & PathAndFileName
    End Function

    ''' <summary>
    ''' Verifies that at least one table exists and that it has at least one row in it.
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsDatasetWithRows(ByVal ds As DataSet) As Boolean
        ' Only the first table is checked; rows in later tables are ignored.
        Return (Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0)
    End Function

    ''' <summary>
    ''' Verifies that the specified table exists and that it has at least one row in it.
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsDatasetWithRows(ByVal ds As DataSet, ByVal tableName As String) As Boolean
        If (ds Is Nothing) Then
            Return False
        End If
        Dim dt As DataTable = ds.Tables(tableName)
        If dt Is Nothing Then
            Return False
        Else
            Return dt.Rows.Count > 0
        End If
    End Function

    ''' <summary>
    ''' Is not null and has rows
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsDataTableWithRows(ByVal dt As DataTable) As Boolean
        Return Not dt Is Nothing AndAlso dt.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Verifies that at least one table exists. 
    ''' Starting the naming with IsDatasetWithTable clearly notifies what condition is being tested.
    ''' Calling it IsDatasetWithRows might lead a developer to think the RowCount must be greater than zero.
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsDatasetWithTable(ByVal ds As DataSet) As Boolean
        Return (Not ds Is Nothing AndAlso ds.Tables.Count > 0)
    End Function

    ''' <summary>
    ''' Get a row from a certain table in a dataset. If the required
    ''' row is not available returns Nothing
    ''' </summary>
    ''' <param name="dsData">The dataset</param>
    ''' <returns></returns>
    Public Shared Function GetPrimaryRowFromDataSet(ByVal dsData As DataSet) As DataRow
        If Not IsDatasetWithRows(dsData) Then Return Nothing

        Dim dt As DataTable = dsData.Tables(0)
        Return dt.Rows(0)
    End Function

    Public Shared Function GetPrimaryRowFromDataSet(ByVal dsData As DataSet, ByVal tableName As String) As DataRow
        If (dsData Is Nothing) Then
            Return Nothing
        End If

        ' A missing table gives Nothing from the name indexer, so the Nothing check covers it.
        Dim dt As DataTable = dsData.Tables(tableName)
        If dt Is Nothing Then
            Return Nothing
        ElseIf dt.Rows.Count = 0 Then
            Return Nothing
        Else
            Return dt.Rows(0)
        End If
    End Function

    ''' <summary>
    ''' Used in building fields in a datatable that represent actual 
    ''' database fields.
    ''' </summary>
    ''' <param name="tblNew"></param>
    ''' <param name="FieldName"></param>
    ''' <param name="FieldDataType"></param>
    ''' <param name="DefinedSize"></param>
    ''' <param name="Required"></param>
    ''' <remarks></remarks>
    Public Shared Function CreateDBAddField(ByVal tblNew As DataTable,
                                                     ByVal FieldName As String,
                                                     ByVal FieldDataType As Type,
                                                     Optional ByVal DefinedSize As Integer = 0,
                                                     Optional ByVal Required As Boolean = False,
                                                     Optional ByVal caseSensitive As Boolean = False) As DataColumn
        Dim datCol As New DataColumn(FieldName, FieldDataType)
        Try
            ' The column is added before its properties are set. Any failure gets the table name
            ' attached in ex.Data before it is rethrown.
            tblNew.Columns.Add(datCol)
            ' A MaxLength of -1 means no length limit in ADO.NET, so 0 is mapped to it.
            If DefinedSize = 0 Then
                DefinedSize = -1
            End If
            datCol.MaxLength = DefinedSize
            datCol.AllowDBNull = Not Required
            If caseSensitive Then
                ' This is metadata only. A DataColumn has no case setting of its own, so in-memory
                ' comparisons follow the table's CaseSensitive.
                datCol.ExtendedProperties.Add("CaseSensitive", True)
            End If
        Catch ex As Exception
            ex.Data.Add("TableName", tblNew.TableName)
            Throw ex
        End Try
        Return datCol
    End Function

    ''' <summary>
    ''' Provides some of the same functionality as "CreateDBAddField", but requires 
    ''' an IDBField as a parameter. By accepting an IDBField, this function also helps
    ''' create constraints such as a Default constraint on the table.
    ''' </summary>
    ''' <param name="tblNew"></param>
    ''' <param name="thisDBField"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreateDBAddField(ByVal tblNew As DataTable, ByVal thisDBField As IDbField)
        Dim column As DataColumn = CreateDBAddField(tblNew,
                            thisDBField.PermName,
                            thisDBField.DataType,
                            thisDBField.MaxLength,
                            thisDBField.IsRequired,
                            thisDBField.IsCaseSensitive)
        ' Comparing with String.Empty also treats a Nothing Formula as empty.
        If thisDBField.Formula <> String.Empty Then
            column.ExtendedProperties("Formula") = thisDBField.Formula
            column.ExtendedProperties("FormulaIsPersisted") = thisDBField.FormulaIsPersisted
        End If
        ' A default the column's type can't hold (the current date on a column other than a date, a
        ' number zero on a GUID column) is not written.
        If thisDBField.FieldDefaultValue <> DbFieldDefault.None AndAlso (thisDBField.FieldDefaultValue <> DbFieldDefault.TimeStamp OrElse column.DataType Is GetType(DateTime)) AndAlso Not (thisDBField.FieldDefaultValue = DbFieldDefault.NumberZero AndAlso column.DataType Is GetType(Guid)) Then
            CreateDefaultConstraint(tblNew, column, thisDBField.FieldDefaultValue)
        End If
    End Sub

    ''' <summary>
    ''' Create a foreign key on a column using a specified delete rule.  This is usually done to index on the
    ''' FK to improve performance when the column is likely to change.
    ''' </summary>
    ''' <param name="DsMain"></param>
    ''' <param name="MainTableName"></param>
    ''' <param name="RelatedTableName"></param>
    ''' <param name="FieldToIndex"></param>
    ''' <param name="RelatedField"></param>
    ''' <param name="DeleteRule">None when not given</param>
    ''' <param name="CustomName"></param>
    ''' <param name="UpdateRule"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreateForeignKey(ByVal DsMain As DataSet,
                                ByVal MainTableName As String,
                                ByVal RelatedTableName As String,
                               ByVal FieldToIndex As String,
                               ByVal RelatedField As String,
                               Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None,
                           Optional ByVal CustomName As String = "",
                           Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.Cascade)
        CreateForeignKeyMultipleKeys(DsMain, MainTableName, RelatedTableName, New String() {FieldToIndex}, New String() {RelatedField}, DeleteRule, CustomName, UpdateRule)
    End Sub

    ''' <summary>
    ''' Similar to CreateForeignKey(...). Creates a foreign key constraint
    ''' on any number of fields. Usually the field lists are found on the main table and 
    ''' related table to link to the correct record.
    ''' </summary>
    ''' <param name="DsMain">The DataSet</param>
    ''' <param name="MainTableName">The name of the table where the FK constraint must be created</param>
    ''' <param name="RelatedTableName">The name of the related table that contains the PK</param>
    ''' <param name="FieldToIndex">The array of field names that compose the foreign key</param>
    ''' <param name="RelatedField">The array of field names that are linked to that key</param>
    ''' <param name="DeleteRule">Delete rule to be used in the constraint</param>
    ''' <param name="CustomName">If no custom name is provided, the link name is generated</param>
    ''' <param name="UpdateRule">Update rule to be used in the constraint. The default value
    ''' is cascade</param>
    ''' <remarks></remarks>
    Public Shared Sub CreateForeignKeyMultipleKeys(ByVal DsMain As DataSet,
            ByVal MainTableName As String,
            ByVal RelatedTableName As String,
            ByVal FieldToIndex() As String,
            ByVal RelatedField() As String,
            ByVal DeleteRule As System.Data.Rule,
           Optional ByVal CustomName As String = "",
           Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.Cascade)

        Dim LngCounter As Integer
        'Reference the datatables involved 
        Dim TblMain As DataTable = DsMain.Tables(MainTableName)
        Dim TblRelated As DataTable = DsMain.Tables(RelatedTableName)

        Dim DatColFKFields() As DataColumn 'Ex: ExpenseId must also be created as a field in the child and grandchild table
        Dim DatColRelatedFields() As DataColumn 'Ex: Field name in ExpenseType, where this relationship is being created
        ReDim DatColFKFields(UBound(FieldToIndex))
        ReDim DatColRelatedFields(UBound(RelatedField))

        Dim UNIQUEName As String
        Dim DatConForeignKey As ForeignKeyConstraint
        ' The loop is driven by FieldToIndex, so RelatedField must have at least as many entries,
        ' matched by position. A name that is not in its table leaves Nothing in the array, and
        ' the constraint constructor then fails.
        For LngCounter = 0 To UBound(FieldToIndex)
            'Retrieve reference to column being used
            DatColFKFields(LngCounter) = TblMain.Columns(FieldToIndex(LngCounter))
            DatColRelatedFields(LngCounter) = TblRelated.Columns(RelatedField(LngCounter))
        Next
        If CustomName = "" Then             'The name of the unique constraint is stored here
            UNIQUEName = "FK_" & MainTableName & "_" & RelatedTableName & "_" & Join(FieldToIndex, "_")
            'Truncate name in case it's too long
            If UNIQUEName.Length > gc_IndexNameMaxLength Then
                Dim abbrevName As New StringBuilder(gc_IndexNameMaxLength)
                abbrevName.Append("FK_")
                ' Shortening keeps every second character from index 3 onward, letters and digits
                ' only, and stops at gc_IndexNameMaxLength. A 70-character name has candidates at
                ' 3, 5 … 69, so the result is at most 3 + 34 = 37 characters. The full 64 is
                ' reached only by names of about 125 characters or more.
                For ind = 3 To UNIQUEName.Length - 1 Step 2
                    Dim ch As Char = UNIQUEName.Chars(ind)
                    If Char.IsLetterOrDigit(ch) Then
                        abbrevName.Append(ch)
                        If abbrevName.Length = gc_IndexNameMaxLength Then
                            Exit For
                        End If
                    End If
                Next
                UNIQUEName = abbrevName.ToString()
            End If
        Else
            ' A custom name only gets the FK_ prefix and is not shortened.
            UNIQUEName = "FK_" & CustomName
        End If
        'Now define the unique constraint
        DatConForeignKey = New ForeignKeyConstraint(UNIQUEName, DatColRelatedFields, DatColFKFields)
        DatConForeignKey.UpdateRule = CType(UpdateRule, System.Data.Rule)
        DatConForeignKey.DeleteRule = CType(DeleteRule, System.Data.Rule)
        'Now add the datatable to the collection of constraints
        'When you build a foreign key, 
        'Access requires that a related constraint needs to be set on the other table
        'This is more about documentation than referential integrity.
        'This is not done here.  If the link constraint on the related table does
        'not exist an error is thrown.
        ' The related columns must already carry a unique constraint; otherwise ADO.NET would add
        ' one to the related table while adding the foreign key. The check runs before Add.
        If Not HasUniqueConstraintOn(TblRelated, DatColRelatedFields) Then
            Throw New ApplicationException("Foreign key constraint requires a related constraint in table, " & RelatedTableName & ".  Unable to link to table, " & MainTableName & ".  Key name=" & UNIQUEName)
        End If
        TblMain.Constraints.Add(DatConForeignKey)
    End Sub

    Private Shared Function HasUniqueConstraintOn(ByVal table As DataTable, ByVal columns() As DataColumn) As Boolean
        For Each con As Constraint In table.Constraints
            Dim uc As UniqueConstraint = TryCast(con, UniqueConstraint)
            If uc IsNot Nothing AndAlso uc.Columns.Length = columns.Length Then
                Dim allFound As Boolean = True
                For Each col As DataColumn In columns
                    If Array.IndexOf(uc.Columns, col) < 0 Then
                        allFound = False
                        Exit For
                    End If
                Next
                If allFound Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds the CLR UniqueConstraint object that is stored on the DataTable.
    ''' Supports both clustered and non-clustered indexes
    ''' </summary>
    ''' <param name="args"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreateUNIQUEConstraint(ByVal args As BuildConstraintArgs)
        Dim lngCounter As Integer
        'The name of the constraint is stored here
        Dim sbUNIQUEName As New StringBuilder()
        Dim primaryKeyFlag As Boolean

        Select Case args.ClusteringOption
            Case ClusterType.Primary_NonClustered
                primaryKeyFlag = True
            Case ClusterType.Clustered_NonPrimary
                primaryKeyFlag = False
            Case Else
                ' With Primary_Key_Is_Clustered or NonClustered, the first constraint added to a
                ' table becomes its primary key and every later one is a UK_. The order of calls
                ' therefore decides the key. BuildConstraintArgs starts with ClusteringOption at
                ' the enum's first member, so the shorter overloads always take this branch.
                primaryKeyFlag = args.Table.Constraints.Count = 0 'If there are no other constraints then add a primary key
        End Select

        'Constraint names must be unique
        If primaryKeyFlag Then
            sbUNIQUEName.Append("PK_")
        Else
            sbUNIQUEName.Append("UK_")
        End If
        sbUNIQUEName.Append(args.Table.TableName)

        'Build the array of fields to index
        Dim DatColIndexFields(UBound(args.FieldsToIndex)) As DataColumn
        For lngCounter = 0 To UBound(args.FieldsToIndex)
            DatColIndexFields(lngCounter) = args.Table.Columns(args.FieldsToIndex(lngCounter))
            sbUNIQUEName.Append("_")
            sbUNIQUEName.Append(DatColIndexFields(lngCounter).ColumnName)
        Next lngCounter
        ' In VB, comparing a string with Nothing treats Nothing as empty, so Nothing and "" both
        ' mean no custom name. A custom name always gets UK_, even for a primary key, and is not
        ' shortened.
        If args.CustomIndexName <> Nothing Then
            sbUNIQUEName = New StringBuilder("UK_" & args.CustomIndexName)
        Else
            Dim UNIQUEName As String = sbUNIQUEName.ToString()
            If Len(UNIQUEName) > gc_IndexNameMaxLength Then
                sbUNIQUEName = New StringBuilder(gc_IndexNameMaxLength)
                If primaryKeyFlag Then
                    sbUNIQUEName.Append("PK_")
                Else
                    sbUNIQUEName.Append("UK_")
                End If
                ' Same every-second-character shortening as for foreign keys. The prefix is
                ' rebuilt so a shortened primary key still starts with PK_.
                For i = 3 To UNIQUEName.Length - 1 Step 2
                    Dim ch As Char = UNIQUEName.Chars(i)
                    If Char.IsLetterOrDigit(ch) Then
                        sbUNIQUEName.Append(ch)
                        If sbUNIQUEName.Length = gc_IndexNameMaxLength Then
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        'Now define the unique constraint
        Dim DatConUNIQUE As New UniqueConstraint(sbUNIQUEName.ToString(), DatColIndexFields, primaryKeyFlag)
        ' Keys are the enum member names, so renaming a member changes the stored key that readers
        ' look up.
        DatConUNIQUE.ExtendedProperties.Add(EnumIndexExtendedProperties.IsUnique.ToString(), True)
        DatConUNIQUE.ExtendedProperties.Add(EnumIndexExtendedProperties.IndexNulls.ToString(), Not args.IgnoreNullsInIndex)
        DatConUNIQUE.ExtendedProperties.Add(EnumIndexExtendedProperties.ClusteringOption.ToString(), args.ClusteringOption)
        ' An unset (Nothing) FileGroup compares equal to String.Empty and is skipped.
        If args.FileGroup <> String.Empty Then
            DatConUNIQUE.ExtendedProperties.Add(EnumIndexExtendedProperties.FileGroup.ToString(), args.FileGroup)
        End If
        'Now add the datatable to the collection of constraints
        args.Table.Constraints.Add(DatConUNIQUE)
    End Sub

    Public Shared Sub CreateUNIQUEConstraint(ByVal TblNew As DataTable, ByVal ParamArray FieldsToIndex() As String)
        ' The ParamArray overload indexes nulls and generates the name.
        CreateUNIQUEConstraint(TblNew, FieldsToIndex, True, Nothing)
    End Sub

    Public Shared Sub CreateUNIQUEConstraint(ByVal TblNew As DataTable,
                                        ByVal FieldsToIndex() As String,
                                        ByVal IndexNulls As Boolean,
                                        Optional ByVal CustomName As String = Nothing)
        Dim args As New BuildConstraintArgs
        With args
            .Table = TblNew
            .FieldsToIndex = FieldsToIndex
            ' The argument means "index nulls", while the args field stores the opposite.
            .IgnoreNullsInIndex = Not IndexNulls
            .CustomIndexName = CustomName
        End With
        CreateUNIQUEConstraint(args)
    End Sub

    Public Shared Sub CreateDefaultConstraint(ByVal tblNew As DataTable, ByVal column As DataColumn, ByVal defaultValueEnum As DbFieldDefault)
        Dim constraintName As String = String.Format("[Con_{0}.{1}_DEFAULT]", column.Table.TableName, column.ColumnName)
        ' Only the enum is recorded, under the key Default; the column's DefaultValue is left
        ' unchanged. Calling this twice for one column throws because the key already exists.
        column.ExtendedProperties.Add(ColumnDefaultConstraintProperties.Default.ToString(), defaultValueEnum)
    End Sub

    Public Class BuildConstraintArgs
        Public Table As DataTable
        Public CustomIndexName As String
        Public FieldsToIndex() As String
        Public IgnoreNullsInIndex As Boolean
        Public FileGroup As String
        Public ClusteringOption As ClusterType

        Public Sub SetFieldsToIndex(ByVal ParamArray fields() As String)
            Me.FieldsToIndex = fields
        End Sub
    End Class

    Public Class SortedIndexItem
        Public Shared Function NewAscending(ByVal columnName As String) As SortedIndexItem
            Dim nextIndexItem As New SortedIndexItem()
            nextIndexItem.ColumnName = columnName
            Return nextIndexItem
        End Function

        Public Shared Function NewDescending(ByVal columnName As String) As SortedIndexItem
            Dim nextIndexItem As New SortedIndexItem()
            nextIndexItem.ColumnName = columnName
            nextIndexItem.IsDescending = True
            Return nextIndexItem
        End Function

        ''' <summary>
        ''' The constructor is private, so instances come only from NewAscending and NewDescending.
        ''' </summary>
        Private Sub New()
            'Empty constructor meant to block the use of this utility class
        End Sub

        Public Property ColumnName As String
        Public Property IsDescending As Boolean

        ''' <summary>
        ''' Returns [columnName] or [columnName] DESC
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ToString() As String
            If IsDescending Then
                Return ColumnName & " DESC"
            Else
                Return ColumnName
            End If
        End Function
    End Class

    Public Class BuildIndexArgs
        Public Table As DataTable
        Public CustomIndexName As String
        Private m_fieldsToIndex() As String
        Public Property LstSortedIndex As List(Of SortedIndexItem)
        Public AdditionalIncludeFieldsInIndex() As String
        Public ClusterOption As ADOMod.ClusterType
        Public FileGroup As String

        ' ---- new code in order to write helper functions that construct a BuildIndexArgs directly
        '       from BuildSearchArgs ----

        Public Property FieldsToIndex() As String()
            Get
                ' When LstSortedIndex has items it wins over any value assigned through the
                ' setter, whatever order the two were set in. Only the column names are returned
                ' here; DESC markers are kept in LstSortedIndex.
                If LstSortedIndex IsNot Nothing AndAlso LstSortedIndex.Any Then
                    Dim totalItems = LstSortedIndex.Count - 1
                    Dim lstFieldNames(totalItems) As String
                    Dim index As Int32 = 0
                    For Each nextItem In LstSortedIndex
                        lstFieldNames(index) = nextItem.ColumnName
                        index += 1
                    Next
                    Return lstFieldNames
                Else
                    Return m_fieldsToIndex
                End If
            End Get
            Set(value As String())
                m_fieldsToIndex = value
            End Set
        End Property

        ''' <summary>
        ''' LstSortedIndex must be set before this is called, as CreateIndexNonUnique checks first.
        ''' Each entry keeps its DESC marker.
        ''' </summary>
        Public Function SortedIndexListToStringList() As List(Of String)
            Dim myNewList As New List(Of String)
            For Each nextItem In LstSortedIndex
                myNewList.Add(nextItem.ToString)
            Next
            Return myNewList
        End Function

        Public Sub SetFieldsToIndex(ByVal ParamArray fields() As String)
            Me.FieldsToIndex = fields
        End Sub

        Public Sub SetAdditionalIncludeFieldsInIndex(ByVal ParamArray fields() As String)
            Me.AdditionalIncludeFieldsInIndex = fields
        End Sub

        Public ReadOnly Property HasAdditionalIncludeFields As Boolean
            Get
                Return AdditionalIncludeFieldsInIndex IsNot Nothing AndAlso AdditionalIncludeFieldsInIndex.Length > 0
            End Get
        End Property
    End Class

    Public Shared Sub CreateIndexNonUnique(ByVal args As BuildIndexArgs)
        Dim lngCounter As Integer
        Dim sbIndexName As New StringBuilder()
        Dim UNIQUE As Boolean = False

        If args.ClusterOption = ClusterType.Clustered_NonPrimary Then
            sbIndexName.Append("CX_")
        Else
            sbIndexName.Append("IX_")
        End If
        sbIndexName.Append(args.Table.TableName)

        Dim DatColIndexFields(UBound(args.FieldsToIndex)) As DataColumn
        For lngCounter = 0 To UBound(args.FieldsToIndex)
            Dim NameOfColumn As String = args.FieldsToIndex(lngCounter)
            Dim column As DataColumn = args.Table.Columns(NameOfColumn)
            ' A missing column is reported by name here instead of failing later inside the
            ' constraint constructor.
            If column Is Nothing Then
                Throw New Exception(String.Format("The field, {0}, was not found in table, {1}.  The system was not able to index this field.", NameOfColumn, args.Table.TableName))
            End If
            DatColIndexFields(lngCounter) = column
            sbIndexName.Append("_")
            sbIndexName.Append(DatColIndexFields(lngCounter).ColumnName)
        Next lngCounter
        ' A custom name is built as IX_<table>_<name> and is not shortened.
        If args.CustomIndexName <> Nothing Then
            sbIndexName = New StringBuilder("IX_" & args.Table.TableName & "_" & args.CustomIndexName)
        Else
            Dim UNIQUEName As String = sbIndexName.ToString()
            If Len(UNIQUEName) > gc_IndexNameMaxLength Then
                sbIndexName = New StringBuilder(gc_IndexNameMaxLength)
                sbIndexName.Append("IX_")
                ' Same shortening as for unique constraints. The prefix is always IX_ here, so a
                ' shortened Clustered_NonPrimary name loses its CX_ marker.
                For i = 3 To UNIQUEName.Length - 1 Step 2
                    Dim ch As Char = UNIQUEName.Chars(i)
                    If Char.IsLetterOrDigit(ch) Then
                        sbIndexName.Append(ch)
                        If sbIndexName.Length = gc_IndexNameMaxLength Then
                            Exit For
                        End If
                    End If
                Next
            End If
            ' The suffix is appended after shortening, so a generated name can be up to 8
            ' characters longer than gc_IndexNameMaxLength. A custom name never gets the suffix.
            If args.HasAdditionalIncludeFields Then sbIndexName.Append("_Include")
        End If

        'Now define the index constraint
        Dim DatConUNIQUE As New UniqueConstraint(sbIndexName.ToString(), DatColIndexFields, UNIQUE)
        DatConUNIQUE.ExtendedProperties.Add(EnumIndexExtendedProperties.IsUnique.ToString(), False)
        DatConUNIQUE.ExtendedProperties.Add(EnumIndexExtendedProperties.ClusteringOption.ToString(), args.ClusterOption)

        If args.HasAdditionalIncludeFields Then
            DatConUNIQUE.ExtendedProperties.Add(EnumIndexExtendedProperties.IncludeFields.ToString(), args.AdditionalIncludeFieldsInIndex)
        End If
        If args.FileGroup <> String.Empty Then
            DatConUNIQUE.ExtendedProperties.Add(EnumIndexExtendedProperties.FileGroup.ToString(), args.FileGroup)
        End If
        If args.LstSortedIndex IsNot Nothing AndAlso args.LstSortedIndex.Any Then
            ' The stored list keeps sort direction, unlike FieldsToIndex.
            DatConUNIQUE.ExtendedProperties.Add(EnumIndexExtendedProperties.CustomIndexFieldList.ToString(), args.SortedIndexListToStringList)
        End If

        'Now add the datatable to the collection of constraints
        args.Table.Constraints.Add(DatConUNIQUE)
    End Sub

    Public Shared Sub CreateIndexNonUnique(ByVal tblNew As DataTable, ByVal ParamArray FieldsToIndex() As String)
        CreateIndexNonUnique(tblNew, FieldsToIndex, Nothing)
    End Sub

    Public Shared Sub CreateIndexNonUnique(ByVal tblNew As DataTable,
                                            ByVal FieldsToIndex() As String,
                                            ByVal CustomIndexName As String)

        Dim args As New BuildIndexArgs() With {
            .Table = tblNew,
            .FieldsToIndex = FieldsToIndex,
            .CustomIndexName = CustomIndexName
        }
        CreateIndexNonUnique(args)
    End Sub

    Public Shared Function CreateViewFieldDateOnly(ByVal originalFieldName As String, ByVal nameInView As String) As String
        ' DATEDIFF counts whole days from day 0, and DATEADD adds them back to day 0. Any time of
        ' day therefore becomes midnight of the same day.
        Return "DATEADD(dd, DATEDIFF(dd, 0, " & originalFieldName & "), 0) AS " & nameInView
    End Function

    Public Shared Function CreateViewFieldTimeOnly(ByVal originalFieldName As String, ByVal nameInView As String) As String
        ' Subtracting the whole-day count leaves only the time portion, placed on day 0.
        Return originalFieldName & " - DATEDIFF(dd, 0, " & originalFieldName & ") AS " & nameInView
    End Function

    Public Shared Function CreateViewFieldDateAsString(
            ByVal fieldName As String,
            Optional ByVal AsFieldName As String = "",
            Optional ByVal stringLength As Byte = 25,
            Optional ByVal style As Byte = 7,
            Optional includeSubStringFunction As Boolean = False,
            Optional subStringStart As Integer = 0,
            Optional subStringLength As Integer = 0) As String

        ' stringLength and style go straight into CONVERT. SQL SUBSTRING positions start at 1.
        Dim str = " CONVERT(VARCHAR(" & stringLength & ")," & fieldName & "," & style & ") "

        If includeSubStringFunction Then
            str = " SUBSTRING(" & str & "," & subStringStart & "," & subStringLength & ")"
        End If
        If AsFieldName <> String.Empty Then
            str = str & " AS " & AsFieldName & Space(1)
        End If
        Return str
    End Function

    Public Shared Function CreateViewFieldRoundedNumberAsString(
            ByVal fieldName As String,
            ByVal AsFieldName As String,
            Optional ByVal digitsAfterDecimal As Byte = 2) As String

        Dim str = " ROUND(" & fieldName & "," & digitsAfterDecimal & ") "
        str = str & " AS " & AsFieldName & Space(1)
        Return str
    End Function


    Public Shared Function CreateViewFieldAsBit(ByVal nameInView As String, ByVal defaultValue As Boolean) As String
        ' This emits a constant bit column, 1 or 0, with no source field.
        Return "CAST(" & If(defaultValue, "1", "0") & " AS bit) AS " & nameInView
    End Function

    Public Shared Function CreateViewFieldFromEnum(
        ByVal nameInView As String,
        ByVal compareField As String,
        ByVal enumType As Type,
        Optional defaultValue As String = Nothing) As String

        Dim str As New StringBuilder()
        CreateViewFieldFromEnum(str, nameInView, compareField, enumType, defaultValue)
        Return str.ToString()
    End Function

    Public Shared Sub CreateViewFieldFromEnum(
        ByVal str As StringBuilder,
        ByVal nameInView As String,
        ByVal compareField As String,
        ByVal enumType As Type,
        Optional defaultValue As String = Nothing)

        Dim t As Array = System.Enum.GetValues(enumType)

        str.Append("CASE ")
        str.Append(compareField)
        ' Each enum member becomes WHEN <integer> THEN '<name>', with underscores turned into
        ' spaces. A member Pending_Review = 2 gives WHEN 2 THEN 'Pending Review'.
        For i = 0 To t.Length - 1
            Dim t1 As Object = t.GetValue(i)
            Dim enumValue As String = CInt(t1).ToString
            Dim textValue As String = Replace(t1.ToString, "_", Space(1))

            str.Append(" WHEN ")
            str.Append(enumValue)
            str.Append(" THEN ")
            str.Append("'")
            str.Append(textValue)
            str.Append("'")
        Next

        ' Without an ELSE, values not in the enum yield NULL. A Nothing default compares equal to
        ' empty and also leaves out the ELSE.
        If defaultValue <> String.Empty Then
            str.Append(" ELSE ")
            str.Append("'")
            str.Append(defaultValue)
            str.Append("'")
        End If

        str.Append(" END")
        If nameInView <> String.Empty Then
            str.Append(" AS ")
            str.Append(nameInView)
        End If
    End Sub

    Public Shared Function SQLCombineTableAndFieldName(tableName As String, fieldName As String) As String
        ' An empty table name returns the bare field, so callers can pass "" for unqualified
        ' names.
        If tableName = String.Empty Then
            Return fieldName
        Else
            Return tableName & "." & fieldName
        End If
    End Function

    Public Shared Function SQLInnerJoin(
            ByVal firstTable As String, ByVal firstField As String,
            ByVal secondTable As String, ByVal secondField As String,
            Optional ByVal includeFirstTable As Boolean = False,
            Optional ByVal secondTableNewName As String = Nothing,
            Optional ByVal useNoLock As Boolean = False) As String

        Return SQLJoin(firstTable, firstField, secondTable, secondField,
                    includeFirstTable, " INNER JOIN ", secondTableNewName, useNoLock)
    End Function

    Public Shared Function SQLLeftOuterJoin(
            ByVal firstTable As String, ByVal firstField As String,
            ByVal secondTable As String, ByVal secondField As String,
            Optional ByVal includeFirstTable As Boolean = False,
            Optional ByVal secondTableNewName As String = Nothing) As String

        Return SQLJoin(firstTable, firstField, secondTable, secondField,
                    includeFirstTable, " LEFT OUTER JOIN ", secondTableNewName)
    End Function

    Public Shared Function SQLRightOuterJoin(
            ByVal firstTable As String, ByVal firstField As String,
            ByVal secondTable As String, ByVal secondField As String,
            Optional ByVal includeFirstTable As Boolean = False,
            Optional ByVal secondTableNewName As String = Nothing) As String

        Return SQLJoin(firstTable, firstField, secondTable, secondField,
                    includeFirstTable, " RIGHT OUTER JOIN ", secondTableNewName)
    End Function

    Public Shared Function SQLFullOuterJoin(
            ByVal firstTable As String, ByVal firstField As String,
            ByVal secondTable As String, ByVal secondField As String,
            Optional ByVal includeFirstTable As Boolean = False,
            Optional ByVal secondTableNewName As String = Nothing) As String

        Return SQLJoin(firstTable, firstField, secondTable, secondField,
                    includeFirstTable, " FULL OUTER JOIN ", secondTableNewName)
    End Function


    ''' <summary>
    ''' The ON condition of a join: the qualified field, the operator and the other side as given,
    ''' e.g. "PortDetail.PortGroupGUID = PortGroup.GUID".
    ''' </summary>
    Public Shared Function SQLJoin(ByVal qualifiedFieldName As String, ByVal [operator] As String, ByVal value As String) As String
        Return qualifiedFieldName & " " & [operator] & " " & value
    End Function

    Private Shared Function SQLJoin(
            ByVal firstTable As String, ByVal firstField As String,
            ByVal secondTable As String, ByVal secondField As String,
            ByVal includeFirstTable As Boolean, ByVal joinText As String,
            Optional ByVal secondTableNewName As String = Nothing,
            Optional ByVal useNoLock As Boolean = False) As String
        Dim sbJoin As New StringBuilder
        ' With includeFirstTable False the text starts at the join keyword, so several joins can
        ' be appended after one FROM table.
        If includeFirstTable Then
            'Optionally avoid including first table to join in case this method
            'is called multiple times by a calling procedure.
            'This is more likely to happen with an outer join. But the concept
            'also holds for an inner join
            sbJoin.Append(firstTable)
            ' The NOLOCK hint goes on both tables. Only SQLInnerJoin passes useNoLock; the outer
            ' joins never add hints.
            If useNoLock Then
                sbJoin.Append(" WITH(NOLOCK) ")
            End If
        End If

        sbJoin.Append(joinText)
        sbJoin.Append(secondTable)
        If (secondTableNewName IsNot Nothing) Then
            sbJoin.Append(" AS ")
            sbJoin.Append(secondTableNewName)
        End If

        If useNoLock Then
            sbJoin.Append(" WITH(NOLOCK) ")
        End If

        ADOMod.SQLOn(sbJoin, firstTable, firstField, secondTable, secondField, secondTableNewName)

        Return sbJoin.ToString()
    End Function


    Public Shared Function SQLOn(
            ByVal firstTable As String, ByVal firstField As String,
            ByVal secondTable As String, ByVal secondField As String,
            Optional ByVal secondTableNewName As String = Nothing) As String
        Dim strSqlOn As New StringBuilder
        SQLOn(strSqlOn, firstTable, firstField, secondTable, secondField, secondTableNewName)
        Return strSqlOn.ToString
    End Function

    Public Shared Sub SQLOn(
            ByVal strBuild As StringBuilder,
            ByVal firstTable As String, ByVal firstField As String,
            ByVal secondTable As String, ByVal secondField As String,
            Optional ByVal secondTableNewName As String = Nothing)

        strBuild.Append(" ON ")

        ' A firstField that already contains a dot is treated as qualified and used as is, so
        ' firstTable is ignored. For example, o.CustomerId stays o.CustomerId.
        If Not firstField.Contains(".") Then
            strBuild.Append(firstTable)
            strBuild.Append(".")
            strBuild.Append(firstField)
        Else

            strBuild.Append(firstField)
        End If
        strBuild.Append("=")
        ' When the second table is aliased, the ON clause has to refer to the alias rather than
        ' the table name.
        If (secondTableNewName IsNot Nothing) Then
            strBuild.Append(secondTableNewName)
        Else
            strBuild.Append(secondTable)
        End If

        strBuild.Append(".")
        strBuild.Append(secondField)

    End Sub

    Public Shared ReadOnly Property SQLData(ByVal DataToFormat As String,
                                        Optional ByVal IsStringField As Boolean = True) As String
        Get
            Dim sbSend As New StringBuilder(256)
            sbSend.Append(DataToFormat)
            ' Pass IsStringField False for numbers so the value is written unquoted.
            If IsStringField Then 'Quotes are not needed for numeric fields
                sbSend.Replace("'", "''")
                sbSend.Insert(0, "'")
                sbSend.Append("'")
            End If
            Return sbSend.ToString()
        End Get
    End Property

    Public Shared Function SQLStringForQuery(ByVal rawString As String,
                                             Optional ByVal addTextQualifiers As Boolean = True) As String
        Dim queryString = rawString
        ' Doubling single quotes keeps text inside a SQL literal, so it's becomes 'it''s'. A
        ' Nothing rawString fails at Contains.
        If queryString.Contains("'") Then
            queryString = Replace(rawString, "'", "''")
        End If
        If addTextQualifiers Then
            queryString = "'" & queryString & "'"
        End If
        Return queryString
    End Function

    Public Shared Function SQLExpr(
            ByVal fieldName As String,
            ByVal comparisonOperator As String,
            ByVal fieldValue As Object,
            ByVal dataType As Type) As String

        ' The operator is inserted with no added spaces, so callers pass spaces with it. For
        ' example, "Name", " = ", "it's", String gives Name = 'it''s'. A Nothing value is not
        ' treated as DBNull and fails at ToString.
        Dim isTextField As Boolean = False
        'comparisonOperator often is one of IS NOT, LIKE, NOT LIKE, = ,<, etc.
        Dim myDelim As String
        If dataType Is GetType(Guid) Then
            myDelim = "'"
        ElseIf dataType Is GetType(String) Then
            isTextField = True
            myDelim = "'"
        ElseIf dataType Is GetType(DateTime) Then
            ' DateTime values are wrapped in #…#, the Jet/Access date literal form.
            myDelim = "#"
        Else
            myDelim = String.Empty
        End If

        Dim dbVal As String
        If fieldValue Is DBNull.Value Then
            ' With a DBNull value, an operator containing IS (any case) is kept. Any other
            ' operator containing "=" becomes IS, so "=", ">=" and "<=" all give IS NULL.
            ' Everything else, such as "<>", gives IS NOT NULL.
            If InStr(comparisonOperator, "IS", CompareMethod.Text) > 0 Then
                'Do nothing
            ElseIf InStr(comparisonOperator, "=", CompareMethod.Binary) > 0 Then
                'In comparison to another value, a value that is Null is never equal and so is not true.
                comparisonOperator = " IS "
            Else
                comparisonOperator = " IS NOT "
            End If
            dbVal = "NULL"
            myDelim = String.Empty
        Else
            If isTextField Then
                dbVal = Replace(fieldValue.ToString(), "'", "''")
            ElseIf TypeOf fieldValue Is [Enum] Then
                ' An enum member is written as its value (Equipment as 1), not its name.
                dbVal = Convert.ChangeType(fieldValue, [Enum].GetUnderlyingType(fieldValue.GetType())).ToString()
            Else
                dbVal = fieldValue.ToString()
            End If
        End If

        Dim sbAppend As New System.Text.StringBuilder(fieldName.Length + comparisonOperator.Length + dbVal.Length + myDelim.Length * 2)
        sbAppend.Append(fieldName)
        sbAppend.Append(comparisonOperator)
        sbAppend.Append(myDelim)
        sbAppend.Append(dbVal)
        sbAppend.Append(myDelim)
        Return sbAppend.ToString()

    End Function

    ''' <summary>
    ''' The field, the operator and the value text as given, e.g. "Notes", " IS NOT ", "NULL" gives
    ''' Notes IS NOT NULL. The value is not quoted.
    ''' </summary>
    Public Shared Function SQLExpr(ByVal fieldName As String, ByVal comparisonOperator As String, ByVal value As String) As String
        Return fieldName & comparisonOperator & value
    End Function

    Public Shared Function SQLExpr(ByVal FieldName As String,
                                    ByVal Data As String,
                                Optional ByVal IsStringField As Boolean = True,
                                Optional ByVal Comparison As String = "=",
                                Optional ByVal ReturnAsNotExpr As Boolean = False,
                                Optional ByVal TableName As String = "",
                                Optional ByVal includeBracketsInName As Boolean = True) As String
        'Returns SQLFn(FieldName) & Comparisson & SQLData(Data)
        Dim sbSend As New StringBuilder(256)
        ' The comparison is inserted raw. "Qty", "5", False, ">" gives [Qty]>5, a TableName of o
        ' gives o.[Qty]>5, and ReturnAsNotExpr gives NOT ([Qty]>5).
        sbSend.Append(SQLFn(FieldName, TableName, includeBracketsInName))
        sbSend.Append(Comparison)
        sbSend.Append(SQLData(Data, IsStringField))
        If ReturnAsNotExpr Then
            sbSend.Insert(0, "NOT (")
            sbSend.Append(")")
        End If
        Return sbSend.ToString()
    End Function

    Public Shared Function SQLCompareFieldExpr(ByVal Field1 As String, ByVal Field2 As String,
                                       ByVal IncludeBrackets As Boolean,
                                       Optional ByVal Comparision As String = "=") As String
        Dim sbSend As New StringBuilder(256)
        sbSend.Append(SQLFn(Field1, String.Empty, IncludeBrackets))
        sbSend.Append(Comparision)
        sbSend.Append(SQLFn(Field2, String.Empty, IncludeBrackets))
        Return sbSend.ToString()
    End Function

    Public Shared Function SQLCompareFieldExpr(
    ByVal Field1 As String, ByVal Field2 As String,
    Optional ByVal Table1 As String = "",
    Optional ByVal Comparision As String = "=",
    Optional ByVal Table2 As String = "", Optional ByVal IncludeBrackets As Boolean = True) As String
        Dim sbSend As New StringBuilder(256)
        sbSend.Append(SQLFn(Field1, Table1, IncludeBrackets))
        sbSend.Append(Comparision)
        sbSend.Append(SQLFn(Field2, Table2, IncludeBrackets))
        Return sbSend.ToString()
    End Function

    Public Shared ReadOnly Property SQLFn(ByVal FieldNameToFormat As String,
                                            Optional ByVal TableName As String = "",
                                            Optional ByVal IncludeBrackets As Boolean = True) As String
        Get
            ' The table name is prefixed outside the brackets and is not bracketed itself, as in
            ' t.[Field]. A field given as Table.Field is bracketed part by part, as [Table].[Field].
            Dim sbSend As New StringBuilder(128)
            If TableName <> String.Empty Then
                sbSend.Append(TableName)
                sbSend.Append(".")
            End If
            If IncludeBrackets Then
                sbSend.Append("[")
                FieldNameToFormat = FieldNameToFormat.Replace(".", "].[")
            End If
            sbSend.Append(FieldNameToFormat)
            If IncludeBrackets Then
                sbSend.Append("]")
            End If
            Return sbSend.ToString()
        End Get
    End Property

    Public Shared Function SqlIsNull(ByVal fieldName As String, Optional ByVal defaultValue As String = "0") As String
        ' defaultValue is inserted as raw SQL, so a text default must carry its own quotes.
        Return "ISNULL(" & fieldName & "," & defaultValue & ")"
    End Function

    Public Shared Function SqlSumField(fieldName As String, includeIsNull As Boolean) As String
        Dim str As String
        If includeIsNull Then
            str = SqlIsNull(fieldName)
        Else
            str = fieldName
        End If

        ' The alias is the fieldName passed in, so it must be valid as a column alias. "Amount"
        ' with includeIsNull gives SUM(ISNULL(Amount,0)) AS Amount.
        Return SqlSumField(str, fieldName)
    End Function

    Public Shared Function SqlSumField(fieldName As String, totalName As String) As String
        Return "SUM(" & fieldName & ") AS " & totalName
    End Function

    Public Shared Function SqlFieldNameAs(ByVal fieldName As String, ByVal tableName As String) As String
        Return SqlFieldNameAs(fieldName, tableName, fieldName)
    End Function

    Public Shared Function SqlFieldNameAs(ByVal fieldName As String, ByVal tableName As String, ByVal asFieldName As String) As String
        If tableName <> String.Empty Then
            Return tableName & "." & fieldName & " AS " & asFieldName
        Else
            Return fieldName & " AS " & asFieldName
        End If
    End Function

    Public Shared Function SQLCast(fieldName As String, dataType As SqlDbType) As String
        Return SQLCast(fieldName, dataType, fieldName)
    End Function

    Public Shared Function SQLCast(fieldName As String, dataType As SqlDbType, newFieldName As String) As String
        ' The SqlDbType member name is used as the SQL type and no length is emitted. For example,
        ' NVarChar gives CAST(x AS NVarChar) AS x.
        Return "CAST(" & fieldName & " AS " & dataType.ToString & ") AS " & newFieldName
    End Function

    Public Shared Function SQLGuidEmpty() As String
        Return "CAST(CAST(0 as binary) as uniqueidentifier)"
    End Function

    ''' <summary>
    ''' This function will create the standard three name pieces into a user's name. 
    ''' The settings represent the standard way to display users in the system:
    '''     Item 1: Firstname Lastname
    '''     Item 2: Firstname
    '''     Item 3: Lastname
    '''     Item 4: Username
    ''' </summary>
    ''' <param name="str">String or string builder to hold SQL code</param>
    ''' <param name="tableName">Name of table with fields to compare</param>
    ''' <param name="fnFirstName">Name of column with first name</param>
    ''' <param name="fnLastName">Name of column with last name</param>
    ''' <param name="fnUserName">Name of column with username</param>
    ''' <returns>Nothing.  Acts on existing Instance object.</returns>
    ''' <remarks></remarks>
    Public Shared Sub SqlFullNameField(ByVal str As StringBuilder, ByVal tableName As String, fnFirstName As String, fnLastName As String, fnUserName As String, asFieldName As String)
        ' Qualifying the three columns here lets the CASE text below use them unchanged.
        If tableName <> String.Empty Then
            fnFirstName = tableName & "." & fnFirstName
            fnLastName = tableName & "." & fnLastName
            fnUserName = tableName & "." & fnUserName
        End If

        ' The branches are tried in order: first and last name joined by a space, then first name
        ' alone, then last name alone, then the username.
        str.Append("CASE WHEN ")
        str.Append(fnFirstName)
        str.Append(" IS NOT NULL ")
        str.Append(" AND ")
        str.Append(fnLastName)
        str.Append(" IS NOT NULL ")
        str.Append(" THEN ")
        str.Append(fnFirstName)
        str.Append(" + ' ' + ")
        str.Append(fnLastName)
        str.Append(" WHEN ")
        str.Append(fnFirstName)
        str.Append(" IS NOT NULL ")
        str.Append(" THEN ")
        str.Append(fnFirstName)
        str.Append(" WHEN ")
        str.Append(fnLastName)
        str.Append(" IS NOT NULL ")
        str.Append(" THEN ")
        str.Append(fnLastName)
        str.Append(" ELSE ")
        str.Append(fnUserName)
        str.Append(" END AS ")
        str.Append(asFieldName)
    End Sub



    Public Shared Sub UpdateValueInDataRow(ByVal Dr As DataRow, ByVal FieldIndex As Integer, ByVal Data As Object)
        Dr.Item(FieldIndex) = Data
    End Sub

    Public Shared Sub UpdateValueInDataRow(ByVal Dr As DataRow, ByVal FieldName As String, ByVal Data As Object)
        Dr.Item(FieldName) = Data
    End Sub

    ''' <summary>
    ''' This function is similar to functions such as DLookup(), GetPrimaryKeyValue(), etc. It returns a single
    ''' value from a datatable when a search condition is found.  If no records meet the condition
    ''' then it looks for a parameter that tells it whether to return NULL or pick the first record.
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <param name="searchText"></param>
    ''' <param name="returnField"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ExecuteScalarOnDataTable(ByVal dt As DataTable, ByVal searchText As String, ByVal returnField As String, Optional returnNothingIfNoResults As Boolean = False) As Object
        Dim dr As DataRow()
        dr = dt.Select(searchText)
        ' With no match and returnNothingIfNoResults False, the first record of the table is used.
        ' A matched null field comes back as DBNull.Value, not Nothing.
        If dr.Length = 0 Then
            If returnNothingIfNoResults Then
                Return Nothing
            End If
            Return dt.Rows(0)(returnField)
        End If

        Return dr(0)(returnField)
    End Function

    ''' <summary>
    ''' By default, data read from a database is stored in a DataTable. However, dictionaries
    ''' are more useful if you need to compare rows between two DataTables. Sometimes one table
    ''' contains new records, deleted records, and updated records and the system can use dictionaries
    ''' to do concise comparisons and efficient data moves.
    ''' </summary>
    ''' <param name="dtTransfer"></param>
    ''' <param name="guidKeyFieldName">The name of the field in the table with the
    ''' GUID used for partitioning the data into separate buckets</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function TransferDataTableToDictionary(
            ByVal dtTransfer As DataTable, ByVal guidKeyFieldName As String) As Dictionary(Of Guid, DataRow)
        Dim dicData As New Dictionary(Of Guid, DataRow)
        ' The ordinal is looked up once so the loop avoids a name lookup per row. A missing column
        ' fails here.
        Dim indexIdField = dtTransfer.Columns(guidKeyFieldName).Ordinal
        For Each dr As DataRow In dtTransfer.Rows
            If dr.RowState = DataRowState.Deleted Then
                ' A deleted row only exposes its Original version; reading the current value of a
                ' deleted row raises DeletedRowInaccessibleException. A duplicate key makes Add
                ' throw, and a DBNull key fails the Guid cast.
                dicData.Add(CType(dr(indexIdField, DataRowVersion.Original), Guid), dr)
            Else
                dicData.Add(CType(dr(indexIdField), Guid), dr)
            End If
        Next
        Return dicData
    End Function

    Public Shared Function TransferDataTableToDictionaryWithStringKey(
        ByVal dtTransfer As DataTable, ByVal stringKeyFieldName As String) As Dictionary(Of String, DataRow)
        Dim dicData As New Dictionary(Of String, DataRow)
        Dim indexIdField = dtTransfer.Columns(stringKeyFieldName).Ordinal
        For Each dr As DataRow In dtTransfer.Rows
            ' As in the Guid version, deleted rows are read through their Original version. A
            ' DBNull key fails the conversion to String, and a duplicate key makes Add throw.
            If dr.RowState = DataRowState.Deleted Then
                dicData.Add(CType(dr(indexIdField, DataRowVersion.Original), String).ToString, dr)
            Else
                dicData.Add(CType(dr(indexIdField), String).ToString, dr)
            End If
        Next
        Return dicData
    End Function

    ''' <summary>
    ''' Return dictionary by combining multi string key fields 
    ''' Ex: For Expense Lines: ReferenceNumber + "-" + LineNumber
    ''' For GL Entry Code: "ACBaseId" + "-" + "ACSegment1Id" + "-" + "ACSegment2Id"...
    ''' </summary>
    ''' <param name="dtTransfer">DataTable to transfer to dictionary</param>
    ''' <param name="stringKeyFieldNameArray">Array of Field Names to combine in composing Key</param>
    ''' <param name="keySeparator">Separator used between key parts</param>
    ''' <returns>Dictionary(Of String, DataRow) Dictionary array <string key, row></returns>
    ''' <remarks></remarks>
    Public Shared Function TransferDataTableToDictionaryWithMultiStringKey(ByVal dtTransfer As DataTable, ByVal stringKeyFieldNameArray() As String, ByVal keySeparator As String) As Dictionary(Of String, DataRow)
        Dim dicData As New Dictionary(Of String, DataRow)
        For Each dr As DataRow In dtTransfer.Rows
            dicData.Add(GetMultiStringKeyForDictionary(dr, stringKeyFieldNameArray, keySeparator), dr)
        Next
        Return dicData
    End Function

    Public Shared Function GetMultiStringKeyForDictionary(ByVal drDataRow As DataRow, ByVal stringKeyFieldNameArray() As String, ByVal keySeparator As String) As String
        ' Only later fields are checked for existence. A missing first field fails in the row
        ' indexer instead of raising the message below.
        Dim strKey As String = Convert.ToString(drDataRow(stringKeyFieldNameArray(0)))
        For intIndex = 1 To stringKeyFieldNameArray.Length - 1
            If drDataRow.Table.Columns.Contains(stringKeyFieldNameArray(intIndex)) Then
                ' Each part after the first is prefixed with "_", its position and the separator.
                ' Fields {Ref, Line} with separator "-" and values A7 and 3 give "A7_1-3".
                ' Convert.ToString turns DBNull into an empty part.
                strKey += "_" & intIndex & keySeparator + Convert.ToString(drDataRow(stringKeyFieldNameArray(intIndex)))
            Else
                Throw New System.Exception("Unique column '" & stringKeyFieldNameArray(intIndex) & "' missing in the imported data table '" & drDataRow.Table.TableName & "'")
            End If
        Next
        Return strKey
    End Function


    Public Shared Function TransferDataTableToDictionaryByGroup(
                                                ByVal dtTransfer As DataTable,
                                                ByVal guidKeyFieldName As String) _
                                                As Dictionary(Of Guid, List(Of DataRow))

        Dim dicData As New Dictionary(Of Guid, List(Of DataRow))
        ' The ordinal is looked up once, and a missing column fails before any row is read.
        Dim indexIdField = dtTransfer.Columns(guidKeyFieldName).Ordinal
        For Each dr As DataRow In dtTransfer.Rows
            Dim id As Guid
            ' Rows with a null key are grouped under Guid.Empty, together with any rows whose key
            ' really is Guid.Empty.
            If dr.IsNull(indexIdField) Then
                id = Guid.Empty
            Else
                id = CType(dr(indexIdField), Guid)
            End If
            Dim lstRows As List(Of DataRow) = Nothing
            If Not dicData.TryGetValue(id, lstRows) Then
                lstRows = New List(Of DataRow)
                dicData.Add(id, lstRows)
            End If
            lstRows.Add(dr)
        Next
        Return dicData
    End Function

    ''' <summary>
    ''' Makes a copy of an existing DataTable without the constraints.
    ''' For example, it is possible to copy the tax line data into a new
    ''' DataTable without every item being identified as a new item.
    ''' The transfer table (grid) is limited to maintaining one invoice
    ''' so it contains a subset of just new records or records for that invoice.
    ''' Since the tax and expense tables are almost the same, the tax table can
    ''' be used to transfer from the temporary (transfer) grid to the tax tables 
    ''' without deleting and re-inserting records that already exist (even with the 
    ''' same reference number and line number).
    ''' </summary>
    ''' <param name="dtData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CopyDataTableToDatasetWithoutConstraints(ByVal dtData As DataTable) As DataSet
        ' Clone copies the schema and constraints but no rows.
        Dim dtNewTable = dtData.Clone
        Dim dsTransfer As New DataSet()
        ' The table has to belong to a DataSet before EnforceConstraints can switch off the
        ' constraints that Clone copied. Adding rows after that lets duplicates and orphaned keys
        ' through without an exception.
        dsTransfer.Tables.Add(dtNewTable)
        dsTransfer.EnforceConstraints = False
        For Each dr As DataRow In dtData.Rows
            ' ItemArray cannot be read from a deleted row, so deleted rows are skipped.
            If Not dr.RowState = DataRowState.Deleted Then
                ' Rows.Add creates new rows, so every copied row has RowState Added and no
                ' Original version.
                dtNewTable.Rows.Add(dr.ItemArray)
            End If
        Next
        Return dsTransfer
    End Function

    Public Shared Function SQLAddBracketsToName(ByVal databaseObjectName As String) As String
        Return "[" & databaseObjectName & "]"
    End Function

    Public Shared Function DataRowsToList(ByVal dt As DataTable) As List(Of DataRow)
        Dim lstRows As New List(Of DataRow)
        ' Rows in every RowState are included, deleted ones too.
        For Each dr As DataRow In dt.Rows
            lstRows.Add(dr)
        Next
        Return lstRows
    End Function

End Class
