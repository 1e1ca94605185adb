' Describes one database column for the schema classes: its table, name, type, length, required
' flag, default, view alias, aggregate, and the lookup, filter and dropdown settings that go with
' it. It also turns those settings into SQL text. The nested types carry those settings: the
' related schema and lookup columns, the dropdown manager with the callback delegates and argument
' classes it is filled through, the filter that narrows a lookup by fields of the edited row, and
' the insert keys. The constructors copy their arguments into private fields.
' BuildFieldAsNameInViewFieldForSqlQuery reads the aggregate, null-replacement and table-prefix
' settings to write one select-list item, and DbDefaultText maps a DbFieldDefault to default text
' for one engine. MinLength throws until SyncronizeWithDataTable has run on the field.
Option Explicit On
Imports Unique.Meta
Imports Unique.Utilities.Search
Imports System
Imports System.Data
Imports Unique.Utilities.Utilities

''' <summary>
''' The nested relationship, filter, dropdown manager and insert-info types that the field keeps are
''' also marked Serializable, which binary serialization of a DBField needs because it writes those
''' objects along with it.
''' </summary>
<Serializable()> _
Public Class DBField
    Implements IDbField

    ''' <summary>
    ''' Names the schema a column points at, the related key column name as given, and the columns
    ''' to show for the lookup. RelatedTable is read from the schema on each call, so it follows the
    ''' schema's TableOrViewName rather than a copy of it.
    ''' </summary>
    <Serializable()> _
    Public Class SchemaRelationship
        Private m_RelatedSchema As IClsDataDefinition
        Private m_RelatedGUID As String
        Private m_LookupFields() As String
        Private m_LimitDropdownResults As Boolean
        Private m_customTranslatedFieldName As String
        Private m_ignoreSiteLimit As Boolean

        ''' <summary>
        ''' A call that passes no lookup names gets an empty array from ParamArray, not Nothing.
        ''' LimitDropdownResults starts False through the overload below.
        ''' </summary>
        Public Sub New(ByVal p_RelatedSchema As IClsDataDefinition, ByVal p_RelatedGUIDField As String, ByVal ParamArray p_LookupFields() As String)
            Me.New(p_RelatedSchema, p_RelatedGUIDField, False, p_LookupFields)
        End Sub
        Public Sub New(ByVal p_RelatedSchema As IClsDataDefinition, ByVal p_RelatedGUIDField As String, ByVal p_LimitDropdownResults As Boolean, ByVal ParamArray p_LookupFields() As String)
            Me.m_RelatedSchema = p_RelatedSchema
            Me.m_RelatedGUID = p_RelatedGUIDField
            ' The array is stored as given. A caller that passed an array object, rather than
            ' separate names, and later changes it also changes what LookupFields returns.
            Me.m_LookupFields = p_LookupFields
            Me.m_LimitDropdownResults = p_LimitDropdownResults
        End Sub
        Public Property IgnoreSiteLimit As Boolean
            Get
                Return m_ignoreSiteLimit
            End Get
            Set(ByVal value As Boolean)
                m_ignoreSiteLimit = value
            End Set
        End Property
        Public ReadOnly Property RelatedTable() As String
            Get
                ' Reads the related schema on every call, so it throws a NullReferenceException
                ' when the relationship was built with Nothing as its schema.
                Return Me.m_RelatedSchema.TableOrViewName
            End Get
        End Property
        Public ReadOnly Property RelatedGUID() As String
            Get
                Return Me.m_RelatedGUID
            End Get
        End Property
        Public ReadOnly Property LookupFields() As String()
            Get
                ' Returns the stored array itself, so changes a caller makes to its elements stay
                ' in the relationship.
                Return Me.m_LookupFields
            End Get
        End Property
        Public ReadOnly Property RelatedSchema() As IClsDataDefinition
            Get
                Return Me.m_RelatedSchema
            End Get
        End Property
        Public Property LimitDropdownResults() As Boolean
            Get
                Return Me.m_LimitDropdownResults
            End Get
            Set(ByVal value As Boolean)
                Me.m_LimitDropdownResults = value
            End Set
        End Property
        Public Property CustomTranslatedFieldName() As String
            Get
                Return Me.m_customTranslatedFieldName
            End Get
            Set(ByVal value As String)
                Me.m_customTranslatedFieldName = value
            End Set
        End Property
    End Class
#Region " Custom Data Types "
    ''' <summary>
    ''' Bundles the model state, the target column and the four fill callbacks that an override of
    ''' DropdownManagerClass.CustomDropdown receives. The fields are public, so the empty
    ''' constructor can be followed by field assignments.
    ''' </summary>
    Public Class CustomDropdownArgs
        Public ModelState As ModelState
        Public DataColumnForDropdown As DataColumn
        ''' <summary>
        ''' Each pointer matches a delegate declared in DropdownManagerClass, and each of those
        ''' delegates takes an args class carrying the clauses, table name or search groups it
        ''' needs.
        ''' </summary>
        Public FillTablePointer As DropdownManagerClass.FillTable
        Public FillTableSchemaPointer As DropdownManagerClass.FillTableSchema
        Public FillDisplayPointer As DropdownManagerClass.FillDisplayData
        Public FillDisplaySchemaPointer As DropdownManagerClass.FillDisplaySchema
        ''' <summary>
        ''' Creates a new set of args for specifying a custom dropdown report
        ''' </summary>
        Public Sub New(ByVal p_modelState As ModelState, ByVal dCol As DataColumn, ByVal p_fillTablePointer As DropdownManagerClass.FillTable, ByVal p_fillTableSchemaPointer As DropdownManagerClass.FillTableSchema, ByVal p_fillDisplayPointer As DropdownManagerClass.FillDisplayData, ByVal p_fillDisplaySchemaPointer As DropdownManagerClass.FillDisplaySchema)
            Me.ModelState = p_modelState
            Me.DataColumnForDropdown = dCol
            Me.FillTablePointer = p_fillTablePointer
            Me.FillTableSchemaPointer = p_fillTableSchemaPointer
            Me.FillDisplayPointer = p_fillDisplayPointer
            Me.FillDisplaySchemaPointer = p_fillDisplaySchemaPointer
        End Sub
        ''' <summary>
        ''' Leaves every field Nothing, for callers that fill the fields afterwards.
        ''' </summary>
        Public Sub New()

        End Sub
    End Class
    <Serializable()> _
    Public Class EnumDropdownManagerClass(Of [Enum]) : Inherits DropdownManagerClass
        Private Sub New(ByVal p_enumType As Type)
        End Sub
        Public Sub New()
            ' Here [Enum] is the class's type parameter, not System.Enum, so GetType gives the
            ' type argument. For example, EnumDropdownManagerClass(Of DayOfWeek) reports
            ' GetType(DayOfWeek) as its EnumType.
            MyBase.New(GetType([Enum]))
        End Sub
        ''' <summary>
        ''' Maps enum values to display text. It is Nothing until a caller sets it.
        ''' </summary>
        Public Property Descriptions As Dictionary(Of [Enum], String)
    End Class

    ''' <summary>
    ''' Structure that holds information for replicating a the drop down of a custom field within
    ''' the desktop client.
    ''' </summary>
    <Serializable()> _
    Public Class DropdownManagerClass
        Private m_enumType As Type
        ''' <summary>
        ''' Protected so subclasses can mark themselves as having a custom dropdown. The base
        ''' constructors leave it False.
        ''' </summary>
        Protected m_hasCustomDropdown As Boolean
        Private m_lstEnumExcludedValues As List(Of Object)
        Private m_enumDropdownSort As EnumSortOption
        Private m_DropDownIsPreloaded As Boolean
        Public Property DropDownExcludeUsedData As Boolean
        ''' <summary>
        ''' For subclasses that supply their own rows rather than an enum. It marks the dropdown
        ''' preloaded and leaves EnumType Nothing.
        ''' </summary>
        Protected Sub New()
            Me.DropDownIsPreloaded = True
        End Sub
        ''' <summary>
        ''' Enum-backed dropdown. DropDownIsPreloaded stays False on this path.
        ''' </summary>
        Public Sub New(ByVal p_enumType As Type)
            Me.m_enumType = p_enumType
            Me.m_hasCustomDropdown = False
        End Sub
        Public ReadOnly Property EnumType As Type
            Get
                Return Me.m_enumType
            End Get
        End Property

        ''' <summary>
        ''' Starts as Nothing, not an empty list, so readers must allow for Nothing before
        ''' enumerating it.
        ''' </summary>
        Public Property LstEnumExcludedValues As List(Of Object)
            Get
                Return Me.m_lstEnumExcludedValues
            End Get
            Set(ByVal value As List(Of Object))
                Me.m_lstEnumExcludedValues = value
            End Set
        End Property

        Public Property EnumDropDownSort As EnumSortOption
            Get
                Return Me.m_enumDropdownSort
            End Get
            Set(ByVal value As EnumSortOption)
                Me.m_enumDropdownSort = value
            End Set
        End Property

        Public Property DropDownIsPreloaded As Boolean
            Get
                Return Me.m_DropDownIsPreloaded
            End Get
            Protected Set(ByVal value As Boolean)
                Me.m_DropDownIsPreloaded = value
            End Set
        End Property
        ''' <summary>
        ''' Overridable. The base version throws a UniqueException naming the column, so a working
        ''' custom dropdown comes only from a subclass override. A Nothing dropArgs fails with a
        ''' NullReferenceException before that message is built.
        ''' </summary>
        Public Overridable Function CustomDropdown(ByVal dropArgs As CustomDropdownArgs) As DataTable
            Throw New UniqueException(String.Concat("Failed to retrieve related lookup data for column, ", dropArgs.DataColumnForDropdown.ColumnName, "."))
        End Function
        Public ReadOnly Property HasCustomDropdown As Boolean
            Get
                Return Me.m_hasCustomDropdown
            End Get
        End Property
        ''' <summary>
        ''' Like CustomDropdown, the base version only throws. Subclasses override it to return the
        ''' full rows with the used ones removed.
        ''' </summary>
        Public Overridable Function ExcludeDropdownUsedData(usedData As DataTable, fullData As DataTable) As DataTable
            Throw New UniqueException("Failed to exclude used data for table , " & fullData.TableName & ".")
        End Function
        ''' <summary>
        ''' Callback that returns dropdown rows. Its args carry the SELECT/FROM text, a search
        ''' group, the ORDER BY text, the source table and an optional WHERE clause.
        ''' </summary>
        Public Delegate Function FillTable(e As DropdownManagerClass.FillTableArgs) As DataTable
        Public Class FillTableArgs
            Public SelectFromClause As String
            Public SearchGroup As Search.Group
            Public OrderByClause As String
            Public SourceTableName As String
            Public WhereClause As String
            ''' <summary>
            ''' Tells the callee whether WhereClause is to be applied. It is False unless set,
            ''' whatever WhereClause holds.
            ''' </summary>
            Public hasWhereClause As Boolean
            Sub New()
            End Sub
        End Class
        ''' <summary>
        ''' Callback that returns a DataTable from only a SELECT/FROM text and a source table name,
        ''' with no search or ordering.
        ''' </summary>
        Public Delegate Function FillTableSchema(e As DropdownManagerClass.FillSchemaArgs) As DataTable
        Public Class FillSchemaArgs
            Public SelectFromClause As String
            Public SourceTableName As String
            Sub New()

            End Sub
        End Class
        ''' <summary>
        ''' Callback that returns a DataSet for a display key. Its args can carry a search group for
        ''' the custom dropdown apart from the main one, plus a fresh model state.
        ''' </summary>
        Public Delegate Function FillDisplayData(e As DropdownManagerClass.FillDisplayDataArgs) As DataSet
        Public Class FillDisplayDataArgs
            Public DisplayKey As String
            Public SearchGroup As Search.Group
            Public OrderByClause As String
            Public CustomDropdownSearchGroup As Search.Group
            Public NewModelState As ModelState
            Sub New()

            End Sub
        End Class
        Public Delegate Function FillDisplaySchema(e As DropdownManagerClass.FillDisplaySchemaArgs) As DataSet
        Public Class FillDisplaySchemaArgs
            Public DisplayKey As String
            Public CustomDropdownSearchGroup As Search.Group
            Public NewModelState As ModelState
            Sub New()

            End Sub
        End Class
    End Class
    ''' <summary>
    ''' Pairs a column of the edited record with the dropdown column it is matched against. The
    ''' string-array constructors of SchemaRelationshipFilter set both to the same name.
    ''' </summary>
    <Serializable()> _
    Public Class FilterField
        Public EditFieldName As String
        Public DropdownFieldName As String
        Public Sub New()

        End Sub
    End Class
    ''' <summary>
    ''' Narrows a lookup's dropdown rows by fields of the edited row, as TypeOfFilter chooses. An
    ''' optional delegate decides, from a DataSet, whether the secondary relationship is to be used
    ''' in place of the primary one.
    ''' </summary>
    <Serializable()> _
    Public Class SchemaRelationshipFilter
        Private m_filterFields As List(Of FilterField)
        Private m_filterType As FilterType
        Private m_useSecondaryDelegate As UseSecondarySchemaAsPrimaryDelegate
        Private m_secondarySchemaRelationship As SchemaRelationship
        Public Delegate Function UseSecondarySchemaAsPrimaryDelegate(ByVal p_dataSet As DataSet) As Boolean
        ''' <summary>
        ''' Most names below are aliases sharing the value of one of the five base members, so
        ''' comparisons and Select Case treat them as that member. ToString on such a value returns
        ''' one of the names that share it, and .NET does not promise which one.
        ''' </summary>
        <Serializable()> _
        Public Enum FilterType
            AllFieldsPresent = 0
            AllFieldsRequired = 1
            EitherOrFieldsPresent = 2
            EitherOrFieldsRequired = 3
            Custom_Use_Only = 4
            ' The names the schema classes give AllFieldsPresent: each narrows the lookup to the
            ' rows whose listed fields equal the values those fields hold on the edited row.
            [And] = AllFieldsPresent
            AsRelationship = AllFieldsPresent
            conditiononfieldsinselectedrow = AllFieldsPresent
            Equal = AllFieldsPresent
            [Equals] = AllFieldsPresent
            EqualsValues = AllFieldsPresent
            EqualValues = AllFieldsPresent
            FilterByOtherFields = AllFieldsPresent
            FilterMyTableFieldsWithTheseViewFields = AllFieldsPresent
            FilterRow = AllFieldsPresent
            GreaterThanEqualTo = AllFieldsPresent
            IncludeOnly = AllFieldsPresent
            IncludeTheseRecords = AllFieldsPresent
            InFields = AllFieldsPresent
            IsEqualToValueInField = AllFieldsPresent
            IsIn = AllFieldsPresent
            IsNull = AllFieldsPresent
            LimitedByField = AllFieldsPresent
            LooseFilter = AllFieldsPresent
            MatchFieldValues = AllFieldsPresent
            MatchList = AllFieldsPresent
            ParentDependent = AllFieldsPresent
            PrimaryRelationship = AllFieldsPresent
            RelatedBulkImportOrgGUID = AllFieldsPresent
            Secondary = AllFieldsPresent
            SiteReconciliation = AllFieldsPresent
            Standard = AllFieldsPresent
            UseLikeSearch = AllFieldsPresent
            Value = AllFieldsPresent
            Values = AllFieldsPresent
            ' The name a schema class gives AllFieldsRequired.
            RequireField = AllFieldsRequired
            ' The names 018's DropDownList tests the filter type by: optional and required AND filters
            ' (all fields present / all fields required) and the required OR filter (either-or fields required).
            FilterOptional_AND = AllFieldsPresent
            FilterRequired_AND = AllFieldsRequired
            FilterRequired_OR = EitherOrFieldsRequired
        End Enum

        ''' <summary>
        ''' Builds an AllFieldsPresent filter. Each name serves as both the edited-row field and the
        ''' dropdown field.
        ''' </summary>
        Public Sub New(ByVal ParamArray parentFields() As String)
            Me.New(FilterType.AllFieldsPresent, parentFields)
        End Sub
        Public Sub New(ByVal p_filterType As FilterType, ByVal ParamArray p_filterFields() As String)
            ' Casting Nothing to the delegate type binds the call to the overload that takes a
            ' delegate. With no delegate, UseSecondarSchemaAsPrimary returns False.
            Me.New(p_filterType, CType(Nothing, UseSecondarySchemaAsPrimaryDelegate), p_filterFields)
        End Sub
        Public Sub New(ByVal p_filterType As FilterType, ByVal lstFilterFields As List(Of FilterField))
            Me.New(p_filterType, CType(Nothing, UseSecondarySchemaAsPrimaryDelegate), lstFilterFields)
        End Sub
        Public Sub New(ByVal p_filterType As FilterType, ByVal useSecondaryDelegate As UseSecondarySchemaAsPrimaryDelegate, ByVal ParamArray p_filterFields() As String)
            ' With no names passed, the filter gets an empty list. Passing Nothing as the array
            ' itself throws in BuildFilterFieldFromArray when it reads Length.
            m_filterFields = BuildFilterFieldFromArray(p_filterFields)
            m_filterType = p_filterType
            m_useSecondaryDelegate = useSecondaryDelegate
        End Sub
        Public Sub New(ByVal p_filterType As FilterType, ByVal useSecondaryDelegate As UseSecondarySchemaAsPrimaryDelegate, ByVal lstFilterFields As List(Of FilterField))
            ' The list is kept by reference, so later changes the caller makes to it show in
            ' FilterFields.
            m_filterFields = lstFilterFields
            m_filterType = p_filterType
            m_useSecondaryDelegate = useSecondaryDelegate
        End Sub
        Private Function BuildFilterFieldFromArray(ByVal filterArray() As String) As List(Of FilterField)
            ' The list is sized to the array up front. For example, New("OrgGUID", "SiteGUID")
            ' yields two FilterFields, each with the same name as both EditFieldName and
            ' DropdownFieldName.
            Dim lstFilter As New List(Of FilterField)(filterArray.Length)
            For Each newFilterFieldName As String In filterArray
                Dim newFilterField As New FilterField() With {.EditFieldName = newFilterFieldName, .DropdownFieldName = newFilterFieldName}
                lstFilter.Add(newFilterField)
            Next
            Return lstFilter
        End Function
        Public ReadOnly Property FilterFields As List(Of FilterField)
            Get
                Return m_filterFields
            End Get
        End Property
        ''' <summary>
        ''' Returns False when no delegate was given. Otherwise it returns whatever the delegate
        ''' answers for the DataSet.
        ''' </summary>
        Public Function UseSecondarSchemaAsPrimary(p_dataSet As DataSet) As Boolean
            If m_useSecondaryDelegate Is Nothing Then
                Return False
            Else
                Return m_useSecondaryDelegate(p_dataSet)
            End If
        End Function

        Public ReadOnly Property TypeOfFilter As FilterType
            Get
                Return m_filterType
            End Get
        End Property

        Public Property ExcludeNullValues As Boolean

        ''' <summary>
        ''' The custom filter (by the name of its table) that a Custom_Use_Only filter applies; Nothing
        ''' for the generic filters. The schema's Filters(name) gives the fields filtered by it.
        ''' </summary>
        Public Property CustomFilterTable As String

        Public Property SecondarySchemaRelationship As SchemaRelationship
            Get
                Return Me.m_secondarySchemaRelationship
            End Get
            Set(ByVal value As SchemaRelationship)
                Me.m_secondarySchemaRelationship = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Four strings set together by the constructor, each replaceable later. The class checks none
    ''' of them, so empty or Nothing values pass through.
    ''' </summary>
    <Serializable()> _
    Public Class DropDownInsertInfo
        Private m_insertActionKey As String
        Private m_primaryKeyName As String
        Private m_valueKeyName As String
        Private m_tableName As String

        Public Sub New(ByVal p_insertActionKey As String, ByVal p_primaryKeyName As String, ByVal p_valueKeyName As String, ByVal p_tableName As String)
            Me.m_insertActionKey = p_insertActionKey
            Me.m_primaryKeyName = p_primaryKeyName
            Me.m_valueKeyName = p_valueKeyName
            Me.m_tableName = p_tableName
        End Sub
        Public Property InsertActionKey As String
            Get
                Return Me.m_insertActionKey
            End Get
            Set(ByVal value As String)
                Me.m_insertActionKey = value
            End Set
        End Property
        Public Property PrimaryKeyName As String
            Get
                Return Me.m_primaryKeyName
            End Get
            Set(ByVal value As String)
                Me.m_primaryKeyName = value
            End Set
        End Property
        Public Property ValueKeyName As String
            Get
                Return Me.m_valueKeyName
            End Get
            Set(ByVal value As String)
                Me.m_valueKeyName = value
            End Set
        End Property
        Public Property TableName As String
            Get
                Return Me.m_tableName
            End Get
            Set(ByVal value As String)
                Me.m_tableName = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Supported database engines for creating data fields
    ''' </summary>
    Public Enum EnumDBType
        SQLServer = 0
        Oracle = 1
        MSAccess = 2
        ''' <summary>
        ''' DbDefaultText throws for this engine whatever default is asked for.
        ''' </summary>
        ODBC = 3
        ''' <summary>
        ''' DbDefaultText has no branch for this engine and throws through its Case Else.
        ''' </summary>
        dbSQLite = 4
    End Enum
    ''' <summary>
    ''' Nullability passed as the required argument: AllowNull means not required.
    ''' </summary>
    Public Class TypeNull
        Public Const AllowNull As Boolean = False
    End Class
    ''' <summary>
    ''' The default of a column that relates to another table: none, the relationship supplies it.
    ''' </summary>
    Public Const RelationshipDefault As DbFieldDefault = DbFieldDefault.RelationshipInsert
    ''' <summary>
    ''' Count, Max, Min, Sum, CountAll, CountDistinct and DecimalSum wrap the column in SQL. None, GroupBy and Split leave the column
    ''' expression bare.
    ''' </summary>
    Public Enum SqlAggregateType
        None = 0
        ' The names some schema classes give None.
        NotSpecified = None
        NotSet = None
        NoSet = None
        NOT_SET = None
        [Default] = None
        GroupBy = 1
        ' The names some schema classes give GroupBy.
        Group = GroupBy
        Group_By = GroupBy
        ''' <summary>
        ''' Min, Max, Sum and Count are written into SQL by their member names through ToString, so
        ''' renaming one of them changes the SQL produced. For example, Count gives "Count(".
        ''' </summary>
        Min = 2
        Max = 3
        Sum = 4
        Count = 5
        ' Names some views give GroupBy: their columns are selected bare and listed in the GROUP
        ' BY (the views that use them group by nothing else).
        First = GroupBy
        FieldToMins = GroupBy
        ' A name a view gives None: the column is selected bare and no GROUP BY is written.
        ANY_VALUE = None
        ''' <summary>
        ''' Selected bare like None and kept out of the GROUP BY: the view writes the column's
        ''' value itself (a CASE or SUM expression) or selects from a query already grouped.
        ''' </summary>
        Split = 6
        ''' <summary>COUNT(ALL column): the rows whose column is not NULL.</summary>
        CountAll = 7
        ''' <summary>COUNT(DISTINCT column): each value once, however many joined rows carry it.</summary>
        CountDistinct = 8
        distinctCount = CountDistinct
        ''' <summary>The sum taken as a decimal: SUM(CAST(column AS DECIMAL(19, 4))).</summary>
        DecimalSum = 9
    End Enum
#End Region

    Private m_PermName As String
    Private m_IsRequired As Boolean
    Private m_DataType As Type
    Private m_MaxLength As Integer
    Private m_FieldDefaultValue As DbFieldDefault
    Private m_IsSystemField As Boolean
    Private m_IsCustomField As Boolean
    Private m_TableName As String
    ''' <summary>
    ''' Set True only by SyncronizeWithDataTable. MinLength throws while it is False.
    ''' </summary>
    Private m_IsSyncronized As Boolean
    Private m_CustomName As String
    Private m_minLength As Integer
    Private m_schemaRelationship As SchemaRelationship
    Private m_nameInView As String
    Private m_fieldDescription As String
    Private m_caseSensitive As Boolean
    ''' <summary>
    ''' Nothing until set. The one-argument BuildFieldAsNameInViewFieldForSqlQuery passes it on as
    ''' the null replacement.
    ''' </summary>
    Private m_ReplacementTextForNullValue As String
    Private m_insertActionKey As DropDownInsertInfo
    ''' <summary>
    ''' Every constructor leaves this True, directly or by chaining, so table-qualified column names
    ''' are the default.
    ''' </summary>
    Private m_includeTableNameWhenBuildingTextForDbView As Boolean
    Public Const CaseSensitive As String = "CaseSensitive"
    Public Const KeyFormula As String = "Formula"
    Public Const KeyFormulaIsPersisted As String = "FormulaIsPersisted"
    Public Const DefaultValue As String = "DefaultValue"

    Public Function BuildFieldAsNameInViewFieldForSqlQuery(ByVal databaseType As EnumDBType) As String
        Return BuildFieldAsNameInViewFieldForSqlQuery(databaseType, ReplacementTextForNullValue)
    End Function
    ''' <summary>
    ''' Builds one select-list item in this order: aggregate opener, optional ISNULL(, the column
    ''' with an optional table prefix, the replacement, the closers, then AS and the view name. For
    ''' example, with table Person, PermName Age, view name Years, Max and replacement 0, it writes
    ''' "Max(ISNULL(Person.Age, 0)) AS Years". With DecimalSum and no replacement, it writes
    ''' "Sum(CAST(Person.Age AS DECIMAL(19, 4))) AS Years".
    ''' </summary>
    Public Function BuildFieldAsNameInViewFieldForSqlQuery(ByVal databaseType As EnumDBType, ByVal replacementValueTextForNull As String) As String
        Dim strAppend As New Text.StringBuilder()
        ' In VB, Nothing compares equal to an empty string, so a replacement of Nothing also
        ' writes no ISNULL.
        Dim replaceTextForNull As Boolean = replacementValueTextForNull <> String.Empty
        Dim strLeadingClause As String = String.Empty
        Dim strClosingClause As String = String.Empty
        ' None, GroupBy, Split and their aliases match no Case, so both clauses stay empty and the
        ' column is written bare.
        Select Case SqlAggregateTypeValue
            Case SqlAggregateType.Count, SqlAggregateType.Max, SqlAggregateType.Min, SqlAggregateType.Sum
                ' Uses the member name as the SQL function name, for example Sum becomes "Sum(".
                strLeadingClause = SqlAggregateTypeValue.ToString() & "("
                strClosingClause = ")"
            Case SqlAggregateType.CountAll
                strLeadingClause = "Count(ALL "
                strClosingClause = ")"
            Case SqlAggregateType.CountDistinct
                strLeadingClause = "Count(DISTINCT "
                strClosingClause = ")"
            Case SqlAggregateType.DecimalSum
                strLeadingClause = "Sum(CAST("
                strClosingClause = " AS DECIMAL(19, 4)))"
        End Select  'Note:  No else condition needed
        strAppend.Append(strLeadingClause)
        'Support SQL Aggregate operators
        If replaceTextForNull Then strAppend.Append("ISNULL(")

        ' The table prefix is added only when TableName is not empty. Expression fields made by
        ' CreateExpressionDBField have an empty table, so their expression goes in unchanged.
        strAppend.Append(Me.PermName(Me.IncludeTableNameWhenBuildingTextForDbView))
        If replaceTextForNull Then


            strAppend.Append(", ")
            ' The replacement goes into the SQL exactly as given, so a text value must carry its
            ' own quotes, for example "'n/a'" rather than "n/a".
            strAppend.Append(replacementValueTextForNull)
            strAppend.Append(")")

        End If
        strAppend.Append(strClosingClause)
        strAppend.Append(" AS ")
        ' NameInView falls back to PermName when no view name is set, so a plain field gives
        ' "Person.Age AS Age".
        strAppend.Append(Me.NameInView)
        Return strAppend.ToString()
    End Function
    Public Property SqlAggregateTypeValue As SqlAggregateType
        Get
            Return m_SqlAggregateTypeValue
        End Get
        Set(ByVal value As SqlAggregateType)
            m_SqlAggregateTypeValue = value
        End Set
    End Property
    Private m_SqlAggregateTypeValue As SqlAggregateType
    Public Property FieldDescription() As String
        Get
            Return Me.m_fieldDescription
        End Get
        Set(ByVal value As String)
            Me.m_fieldDescription = value
        End Set
    End Property
    ''' <summary>
    ''' Takes every setting. Unset optional values give a field that is not required, a String
    ''' column, no default, no relationship, no aggregate, case-insensitive and a max length of 0.
    ''' </summary>
    Public Sub New(ByVal p_tableName As String, ByVal p_permName As String, Optional ByVal required As Boolean = False, Optional ByVal p_dataType As Type = Nothing, Optional ByVal p_maxLength As Integer = 0, Optional ByVal p_fieldDefaultValue As DbFieldDefault = DbFieldDefault.OmitFieldDefault, Optional ByVal p_schemaRelationship As SchemaRelationship = Nothing, Optional ByVal p_nameInView As String = Nothing, Optional ByVal p_sqlAggregateTypeInView As SqlAggregateType = SqlAggregateType.None, Optional p_fieldDescription As String = Nothing, Optional p_caseSensitive As Boolean = False, Optional p_dropdownClass As DropdownManagerClass = Nothing, Optional p_customDropDown As Boolean = False, Optional p_schemaRelationshipFilter As SchemaRelationshipFilter = Nothing, Optional p_insertActionKey As DropDownInsertInfo = Nothing, Optional bLogChanges As Boolean = False, Optional AutoIncludeWithSelects As Boolean = False, Optional bVisibleWithNoProspectMin As Boolean = False, Optional ValueGroup As ValueGroupEnum = ValueGroupEnum.Allowed)

        Me.m_TableName = p_tableName
        Me.m_PermName = p_permName
        Me.m_IsRequired = required
        ' A Nothing type becomes String.
        Me.m_DataType = If(p_dataType, GetType(String))
        Me.m_MaxLength = p_maxLength
        Me.m_FieldDefaultValue = p_fieldDefaultValue
        Me.m_nameInView = p_nameInView
        Me.m_SqlAggregateTypeValue = p_sqlAggregateTypeInView
        Me.m_schemaRelationship = p_schemaRelationship
        Me.m_fieldDescription = p_fieldDescription
        Me.m_caseSensitive = p_caseSensitive
        Me.m_DropdownManager = p_dropdownClass
        Me.m_customDropDown = p_customDropDown
        Me.m_schemaRelateFilter = p_schemaRelationshipFilter
        Me.m_insertActionKey = p_insertActionKey
        Me.LogChanges = bLogChanges
        Me.AutoIncludeWithSelects = AutoIncludeWithSelects
        Me.VisibleWithNoProspectMin = bVisibleWithNoProspectMin
        Me.ValueGroup = ValueGroup
        ' Table-qualified names are on by default. Callers turn them off through
        ' IncludeTableNameWhenBuildingTextForDbView.
        Me.m_includeTableNameWhenBuildingTextForDbView = True
    End Sub

    ''' <summary>
    ''' Whether the records may be grouped by the column's values. Key columns (a GUID) are marked
    ''' NotAllowed.
    ''' </summary>
    Public Enum ValueGroupEnum
        Allowed = 0
        NotAllowed = 1
    End Enum

    ''' <summary>
    ''' Whether the records may be grouped by this column's values.
    ''' </summary>
    Public Property ValueGroup As ValueGroupEnum

    ''' <summary>
    ''' Set where changes to this column are to be recorded in the change history.
    ''' </summary>
    Public Property LogChanges As Boolean
    ''' <summary>
    ''' Set where the column belongs in every select of its table, even when not asked for.
    ''' </summary>
    Public Property AutoIncludeWithSelects As Boolean
    ''' <summary>
    ''' Set where the column stays visible when no prospect minimum applies to its record.
    ''' </summary>
    Public Property VisibleWithNoProspectMin As Boolean
    ''' <summary>
    ''' Set by view fields whose column shows a control (e.g. a switch dropdown) of the view.
    ''' </summary>
    Public Property VisibleControlField As Boolean

    ''' <summary>
    ''' A field that is never required and has no default, view name or aggregate, as the search
    ''' criteria tables declare theirs: type, length, lookup, description, dropdown and filter.
    ''' </summary>
    Public Sub New(ByVal p_tableName As String, ByVal p_permName As String, ByVal p_dataType As Type, Optional ByVal p_maxLength As Integer = 0, Optional ByVal p_schemaRelationship As SchemaRelationship = Nothing, Optional ByVal p_fieldDescription As String = Nothing, Optional ByVal p_dropdownClass As DropdownManagerClass = Nothing, Optional ByVal p_customDropDown As Boolean = False, Optional ByVal p_schemaRelationshipFilter As SchemaRelationshipFilter = Nothing)
        ' Chains with required False, OmitFieldDefault, no view name, no aggregate and
        ' case-insensitive. LogChanges and the other trailing options take the main constructor's
        ' defaults.
        Me.New(p_tableName, p_permName, False, p_dataType, p_maxLength, DbFieldDefault.OmitFieldDefault, p_schemaRelationship, Nothing, SqlAggregateType.None, p_fieldDescription, False, p_dropdownClass, p_customDropDown, p_schemaRelationshipFilter)
    End Sub

    ''' <summary>
    ''' Backwards compatible constructor
    ''' </summary>
    Public Sub New(ByVal tableNameInDatabase As String, ByVal fieldNameInDatabase As String, ByVal fieldNameInView As String, ByVal p_dataType As Type, Optional ByVal p_schemaRelationship As SchemaRelationship = Nothing, Optional p_sqlAggregateType As SqlAggregateType = SqlAggregateType.None, Optional p_dropdownClass As DropdownManagerClass = Nothing, Optional p_customDropDown As Boolean = False, Optional p_schemaRelationshipFilter As SchemaRelationshipFilter = Nothing, Optional p_insertActionKey As DropDownInsertInfo = Nothing)
        ' Nothing passed for the Integer max length becomes 0, and Nothing for the Boolean case
        ' setting becomes False, so these fields get length 0 and are case-insensitive.
        Me.New(tableNameInDatabase, fieldNameInDatabase, False, p_dataType, Nothing, DbFieldDefault.OmitFieldDefault, p_schemaRelationship,
               fieldNameInView, p_sqlAggregateType, Nothing, Nothing, p_dropdownClass, p_customDropDown, p_schemaRelationshipFilter, p_insertActionKey)
    End Sub


    ''' <summary>
    ''' Same as the backwards compatible constructor, typed as String.
    ''' </summary>
    Public Sub New(ByVal tableNameInDatabase As String, ByVal fieldNameInDatabase As String, ByVal fieldNameInView As String)
        ' Makes a String field with a view name and none of the optional settings.
        Me.New(tableNameInDatabase, fieldNameInDatabase, fieldNameInView, GetType(String))
    End Sub

    ''' <summary>
    ''' A new field for a view, copied from the schema's field named by whichField (its table,
    ''' name, type, length, default, description and case rule). The copy takes no relationship
    ''' or dropdown: callers give those with SetLookupInfo or DropdownManager. A given max length
    ''' or default replaces the schema field's.
    ''' </summary>
    Public Sub New(ByVal p_schema As IClsDataDefinition, ByVal whichField As [Enum], Optional ByVal p_maxLength As Integer? = Nothing, Optional ByVal p_fieldDefaultValue As DbFieldDefault? = Nothing)
        ' The enum member's name is the key. For example, a member named FirstName looks up
        ' "FirstName" in the schema's DataFields.
        Dim source As DBField = p_schema.DataFields.Item(whichField.ToString)
        If source Is Nothing Then Throw New ArgumentException("The field " & whichField.ToString & " is not in " & p_schema.TableOrViewName & ".", NameOf(whichField))
        ' A view's field points at the table behind the view; the copy reads it from the view.
        Dim isView As Boolean = Not String.Equals(source.m_TableName, p_schema.TableOrViewName, StringComparison.OrdinalIgnoreCase)
        Me.m_TableName = If(isView, p_schema.TableOrViewName, source.m_TableName)
        ' In the view case, the copy's PermName is the source's NameInView, meaning its alias, or
        ' its PermName when it has none. For example, view vPerson holding Person.Age aliased
        ' Years gives a copy whose PermName(True) is "vPerson.Years".
        Me.m_PermName = If(isView, source.NameInView, source.m_PermName)
        Me.m_IsRequired = source.m_IsRequired
        Me.m_DataType = source.m_DataType
        ' A given length wins. For example, p_maxLength 50 gives 50 whatever the schema field's
        ' length is.
        Me.m_MaxLength = If(p_maxLength.HasValue, p_maxLength.Value, source.m_MaxLength)
        Me.m_FieldDefaultValue = If(p_fieldDefaultValue.HasValue, p_fieldDefaultValue.Value, source.m_FieldDefaultValue)
        Me.m_fieldDescription = source.m_fieldDescription
        Me.m_caseSensitive = source.m_caseSensitive
        ' The view name, aggregate, relationship, dropdown, filter and insert info are not copied.
        ' NameInView therefore returns the new PermName, and the aggregate stays None.
        Me.m_includeTableNameWhenBuildingTextForDbView = True
    End Sub

    ''' <summary>
    ''' Links the field to the record it points at (the lookup a view shows for a GUID column).
    ''' </summary>
    Public Sub SetLookupInfo(ByVal p_schemaRelationship As SchemaRelationship)
        ' Replaces any relationship already set, the same as assigning Relationship.
        Me.m_schemaRelationship = p_schemaRelationship
    End Sub

    ''' <summary>
    ''' Returns the column default as SQL text for one engine. OmitFieldDefault gives an empty
    ''' string for Access, SQL Server and Oracle. ODBC, any engine without a branch, and any default
    ''' not listed throw. For example, Guid gives "(NEWID())" on SQL Server and "(SYS_GUID())" on
    ''' Oracle.
    ''' </summary>
    Public Shared Function DbDefaultText(ByVal dbType As EnumDBType, ByVal fieldDefault As DbFieldDefault) As String
        Select Case dbType
            ' Identical to the SQL Server branch except for Guid.
            Case EnumDBType.MSAccess
                Select Case fieldDefault
                    Case DbFieldDefault.Guid
                        Return "GenGUID()"
                    Case DbFieldDefault.Date_Now
                        Return "(getdate())"
                    Case DbFieldDefault.boolean_False
                        Return "(0)"
                    Case DbFieldDefault.OmitFieldDefault
                        Return ""
                    Case DbFieldDefault.int_1
                        Return "1"
                    Case DbFieldDefault.int_100
                        Return "100"
                    Case DbFieldDefault.int_2000
                        Return "2000"
                    Case DbFieldDefault.int_1400
                        Return "1400"
                    Case DbFieldDefault.int_5000
                        Return "5000"
                    Case DbFieldDefault.int_12
                        Return "12"
                    Case DbFieldDefault.MinusOne
                        Return "-1"
                    Case DbFieldDefault.Two_Hundred
                        Return "200"
                    Case DbFieldDefault.isNine
                        Return "9"
                    Case Else
                        Throw New Exception("The specified default, " & fieldDefault.ToString() & " is not implemented for the selected data provider.")
                End Select
            Case EnumDBType.ODBC
                Throw New Exception("The ODBC database provider is not implemented yet.")
            Case EnumDBType.SQLServer
                Select Case fieldDefault
                    Case DbFieldDefault.Guid
                        Return "(NEWID())"
                    Case DbFieldDefault.Date_Now
                        Return "(getdate())"
                    Case DbFieldDefault.boolean_False
                        Return "(0)"
                    Case DbFieldDefault.OmitFieldDefault
                        Return ""
                    Case DbFieldDefault.int_1
                        Return "1"
                    Case DbFieldDefault.int_100
                        Return "100"
                    Case DbFieldDefault.int_2000
                        Return "2000"
                    Case DbFieldDefault.int_1400
                        Return "1400"
                    Case DbFieldDefault.int_5000
                        Return "5000"
                    Case DbFieldDefault.int_12
                        Return "12"
                    Case DbFieldDefault.MinusOne
                        Return "-1"
                    Case DbFieldDefault.Two_Hundred
                        Return "200"
                    Case DbFieldDefault.isNine
                        Return "9"
                    Case Else
                        Throw New Exception("The specified default, " & fieldDefault.ToString() & " is not implemented for the selected data provider.")
                End Select
            ' Differs from SQL Server only in the text for Guid, Date_Now and boolean_False. The
            ' last two carry surrounding spaces.
            Case EnumDBType.Oracle
                Select Case fieldDefault
                    Case DbFieldDefault.Guid
                        Return "(SYS_GUID())"
                    Case DbFieldDefault.Date_Now
                        Return " (current_date) "
                    Case DbFieldDefault.boolean_False
                        Return " (0) "
                    Case DbFieldDefault.OmitFieldDefault
                        Return ""
                    Case DbFieldDefault.int_1
                        Return "1"
                    Case DbFieldDefault.int_100
                        Return "100"
                    Case DbFieldDefault.int_2000
                        Return "2000"
                    Case DbFieldDefault.int_1400
                        Return "1400"
                    Case DbFieldDefault.int_5000
                        Return "5000"
                    Case DbFieldDefault.int_12
                        Return "12"
                    Case DbFieldDefault.MinusOne
                        Return "-1"
                    Case DbFieldDefault.Two_Hundred
                        Return "200"
                    Case DbFieldDefault.isNine
                        Return "9"
                    Case Else
                        Throw New Exception("The specified default, " & fieldDefault.ToString() & " is not implemented for Oracle.")
                End Select
            Case Else
                ' Concatenating an enum with a String in VB gives its number, so dbSQLite produces
                ' the message "The 4 database provider is not implemented yet.".
                Throw New Exception("The " & dbType & " database provider is not implemented yet.")
        End Select
    End Function
#Region "Properties"
    Public Property CustomEditor As DBSchema.CustomEditor
    Public Property UseSimpleDropdownInClient As Boolean

    Public Property PermName() As String Implements IDbField.PermName
        Get
            Return m_PermName
        End Get
        Set(ByVal Value As String)
            m_PermName = Value
        End Set
    End Property


    ''' <summary>
    ''' For example, TableName "Person" and PermName "Age" give "Person.Age". An empty or Nothing
    ''' TableName gives just "Age", whatever includeTableName is.
    ''' </summary>
    Public ReadOnly Property PermName(ByVal includeTableName As Boolean) As String Implements IDbField.PermName
        Get
            If includeTableName AndAlso Me.TableName <> String.Empty Then
                Return Me.TableName & "." & m_PermName
            Else
                Return m_PermName
            End If
        End Get
    End Property
    ''' <summary>
    ''' Appends the number straight after the unqualified PermName with no separator. For example,
    ''' Age with element 3 gives "Age3".
    ''' </summary>
    Public ReadOnly Property PermNameWithElement(ByVal ElementNumber As Integer) As String Implements IDbField.PermNameWithElement
        Get
            Return PermName & ElementNumber.ToString()
        End Get
    End Property
    Public Property IsRequired() As Boolean Implements IDbField.IsRequired
        Get
            Return m_IsRequired
        End Get
        Set(ByVal Value As Boolean)
            m_IsRequired = Value
        End Set
    End Property
    Public Property DataType() As Type Implements IDbField.DataType
        Get
            Return m_DataType
        End Get
        Set(ByVal Value As System.Type)
            m_DataType = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only, so only a constructor sets it.
    ''' </summary>
    Public ReadOnly Property MaxLength() As Integer Implements IDbField.MaxLength
        Get
            Return m_MaxLength
        End Get
    End Property

    ''' <summary>
    ''' Private explicit implementation of the interface member. It returns the same value as
    ''' IsCaseSensitive.
    ''' </summary>
    Private ReadOnly Property IDbField_IsCaseSensitive() As Boolean Implements IDbField.IsCaseSensitive
        Get
            Return m_caseSensitive
        End Get
    End Property

    Public Property TableName() As String Implements IDbField.TableName
        Get
            Return m_TableName
        End Get
        Set(ByVal Value As String)
            m_TableName = Value
        End Set
    End Property

    Public ReadOnly Property IsSyncronized() As Boolean
        Get
            Return m_IsSyncronized
        End Get
    End Property

    Public ReadOnly Property IsSystemField() As Boolean
        Get
            Return m_IsSystemField
        End Get
    End Property

    Public Property CustomName As String

    ''' <summary>
    ''' Throws until SyncronizeWithDataTable has run on this field.
    ''' </summary>
    Public ReadOnly Property MinLength() As Integer
        Get
            If Not m_IsSyncronized Then
                Throw New System.Exception("Field schema is not synchronized with data source.  Property not available.")
            Else
                Return Me.m_minLength
            End If
        End Get
    End Property

    Public ReadOnly Property FieldDefaultValue() As DbFieldDefault Implements IDbField.FieldDefaultValue
        Get
            Return Me.m_FieldDefaultValue
        End Get
    End Property
    Public Property Relationship() As SchemaRelationship
        Get
            Return Me.m_schemaRelationship
        End Get
        Set(ByVal Value As SchemaRelationship)
            Me.m_schemaRelationship = Value
        End Set
    End Property
    Public Property NameInView() As String Implements IDbField.NameInView
        Get
            ' Nothing and an empty string both fall back to PermName, so setting an empty string
            ' restores the fallback.
            If m_nameInView = String.Empty Then
                Return Me.m_PermName
            End If
            Return m_nameInView
        End Get
        Set(ByVal Value As String)
            Me.m_nameInView = Value
        End Set
    End Property
    Public Property ReplacementTextForNullValue() As String Implements IDbField.ReplacementTextForNullValue
        Get
            Return m_ReplacementTextForNullValue
        End Get
        Set(ByVal Value As String)
            m_ReplacementTextForNullValue = Value
        End Set
    End Property
    Public ReadOnly Property IsCaseSensitive() As Boolean
        Get
            Return Me.m_caseSensitive
        End Get
    End Property
    Public Property IncludeTableNameWhenBuildingTextForDbView() As Boolean Implements IDbField.IncludeTableNameWhenBuildingTextForDbView
        Get
            Return Me.m_includeTableNameWhenBuildingTextForDbView
        End Get
        Set(ByVal value As Boolean)
            Me.m_includeTableNameWhenBuildingTextForDbView = value
        End Set
    End Property
    Public Overrides Function ToString() As String
        ' Gives the table-qualified name whenever a table is set.
        Return Me.PermName(True)
    End Function

#End Region
#Region "   custom drop down management  "

    ''' <summary>
    ''' Returns the associated dropdown manager class
    ''' </summary>
    Public Property DropdownManager As DBField.DropdownManagerClass
        Get
            Return Me.m_DropdownManager
        End Get
        Set(value As DBField.DropdownManagerClass)
            Me.m_DropdownManager = value
        End Set
    End Property
    Private m_DropdownManager As DBField.DropdownManagerClass
    ''' <summary>
    ''' Set where the field's value need not be one of its dropdown's items.
    ''' </summary>
    Public Property DropdownLooseBinding As Boolean
    Private m_customDropDown As Boolean
    Public Property CustomDropDown() As Boolean
        Get
            Return Me.m_customDropDown
        End Get
        Set(value As Boolean)
            Me.m_customDropDown = value
        End Set
    End Property

#End Region
    Public Property DropKeyPrefix As String

    Private m_schemaRelateFilter As SchemaRelationshipFilter
    Public Property SchemaRelateFilter As SchemaRelationshipFilter
        Get
            Return Me.m_schemaRelateFilter
        End Get
        Set(value As SchemaRelationshipFilter)
            Me.m_schemaRelateFilter = value
        End Set
    End Property
    Public Property InsertActionKey As DropDownInsertInfo
        Get
            Return Me.m_insertActionKey
        End Get
        Set(value As DropDownInsertInfo)
            Me.m_insertActionKey = value
        End Set
    End Property
    ''' <summary>
    ''' Finds the column by PermName. DataColumnCollection returns Nothing for a missing name, so a
    ''' table without that column fails at the Caption read. When no caption was set, Caption gives
    ''' the column name. Afterwards MinLength no longer throws.
    ''' </summary>
    Public Sub SyncronizeWithDataTable(ByVal dt As DataTable)
        Dim dc As DataColumn
        dc = dt.Columns(Me.m_PermName)
        Me.CustomName = dc.Caption
        m_IsSyncronized = True
    End Sub

    Public Shared Function CreateStringExpressionDBField(ByVal expression As String, ByVal p_nameInView As String) As DBField
        ' Same as CreateExpressionDBField with String as the type.
        Return DBField.CreateExpressionDBField(expression, p_nameInView, GetType(String))
    End Function
    Public Shared Function CreateExpressionDBField(ByVal expression As String, ByVal p_nameInView As String, ByVal p_dataType As Type) As DBField
        ' The expression becomes the PermName of a field with an empty table, so the SQL builder
        ' writes it bare. For example, ("FirstName + ' ' + LastName", "FullName") gives "FirstName
        ' + ' ' + LastName AS FullName".
        Dim dbf As New DBField(String.Empty, expression, p_nameInView, p_dataType, Nothing, SqlAggregateType.None, Nothing, False, Nothing, Nothing)
        Return dbf
    End Function
    Private m_formula As String
    Public Property Formula() As String Implements IDbField.Formula
        Get
            Return m_formula
        End Get
        Set(ByVal Value As String)
            m_formula = Value
        End Set
    End Property
    ''' <summary>
    ''' Nullable so that unset can be told apart from False. The getter reports True until a value
    ''' is set.
    ''' </summary>
    Private m_formulaIsPersisted As Boolean?
    Public Property FormulaIsPersisted() As Boolean Implements IDbField.FormulaIsPersisted
        Get
            Return Me.m_formulaIsPersisted.GetValueOrDefault(True)
        End Get
        Set(value As Boolean)
            Me.m_formulaIsPersisted = value
        End Set
    End Property
End Class
