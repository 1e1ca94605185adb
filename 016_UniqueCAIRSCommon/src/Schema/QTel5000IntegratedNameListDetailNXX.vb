' Defines the schema of a detail table for QTEL 5000 raw data import, where each row belongs to
' one main QTel5000 record and holds ten pairs of rate table line reference and city or country
' name columns, suffixed NX0 through NX9. The Fields enum names every column, GetFields turns
' those names into DBField definitions, and DBFields builds that collection on first use and keeps
' it in m_DbFields. Fn and the default DBFieldItem property map enum members to column names or
' field definitions for callers. CreateTableConstraints, CreateForeignKeyConstraints and
' CreateIndexes expect dsNew to already hold a table keyed by TableName.
Imports System
Imports Microsoft.VisualBasic

Imports Microsoft.Win32

Imports System.Data.Common
Imports System.Data.SqlClient

Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports System.Runtime.CompilerServices
Imports Unique.Meta.DBSchema



Namespace Schema
#Region "Table Schema Class"
    ''' <summary>
    ''' Detail NXX related data for QTEL 5000 raw data import. 
    ''' </summary>
    Partial Public Class QTel5000IntegratedNameListDetailNXX
        Implements IClsDataDefinition
        Implements IClsDatabaseSchema

        ''' <summary>
        ''' Each call builds a fresh MetaSchemaProperties that names QTel5000RateData as its action
        ''' class, allows raw collection and does not allow new records from a report.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim schem As New MetaSchemaProperties
            schem.ActionClass.Add("QTel5000RateData")
            schem.AllowRawCollection = True
            schem.AllowNewFromReport = False
            Return schem
        End Function
        ''' <summary>
        ''' The value returned here also keys the DataSet table lookups in the constraint and index
        ''' methods and prefixes qualified names in Fn.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Replaces m_DbFields with a new collection on every call and returns it, so any earlier
        ''' collection is discarded. Column names come from the Fields enum's ToString, so an enum
        ''' member renamed without a matching database column breaks the mapping.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' GUID is the only column whose default is DbFieldDefault.CreateNew; every other
            ' column defaults to Null, and Guid columns pass a size of 0.
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.CreateNew, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' Links the row to its parent; CreateForeignKeyConstraints relates this column to the
            ' main table.
            m_DbFields.Add(New DBField(Me.TableName, Fields.QTel5000MainGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Reference to the main QTEL 5000 rate pointer record.", False, Nothing, False, Nothing, Nothing))
            ' NPA is held as a 3-character string, so values keep any leading zeros, for example
            ' "011" rather than 11.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Area_Code_NPA.ToString, True, GetType(System.String), 3, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record.", False, Nothing, False, Nothing, Nothing))
            ' Together with QTel5000MainGUID and Area_Code_NPA this 2-character sequence forms the
            ' composite unique key built in CreateTableConstraints.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Record_Sequence_Number_within_NPA.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Identification code for the customer record.", False, Nothing, False, Nothing, Nothing))
            ' From here, each digit 0 to 9 adds a 2-character line reference followed by a
            ' 10-character name, in the same alternating order as the Fields enum.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX0.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX0.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX1.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX1.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX2.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX2.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX3.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX3.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX4.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX4.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX5.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX5.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX6.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX6.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX7.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX7.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX8.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX8.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Rate_Table_Line_Reference_NX9.ToString, True, GetType(System.String), 2, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "Rate table line reference 0-9.", False, Nothing, False, Nothing, Nothing))
            ' Last pair. A new column needs both a Fields member and an Add call here, or
            ' DBFieldItem will not find it.
            m_DbFields.Add(New DBField(Me.TableName, Fields.City_or_Country_Name_NX9.ToString, True, GetType(System.String), 10, DbFieldDefault.Null, Nothing, Nothing, DBField.SqlAggregateType.None, "City (or country name for NPA 011) 0-9.", False, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first access builds and caches the collection, and later reads return that
                ' same cached instance rather than rebuilding it.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Two uniqueness rules apply: GUID alone, and the main GUID plus NPA plus sequence.
            ' For example, main record A may hold NPA "212" with sequence "01" only once, while
            ' main record B may hold the same NPA and sequence.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {[Fn](Fields.GUID)})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {[Fn](Fields.QTel5000MainGUID), [Fn](Fields.Area_Code_NPA), [Fn](Fields.Record_Sequence_Number_within_NPA)})
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both rule arguments are Rule.Cascade, so changes to the main record's key or its
            ' removal carry through to these detail rows instead of being blocked.
            QTel5000Main.RelateToGUID(dsNew, Me.TableName, [Fn](Fields.QTel5000MainGUID), Rule.Cascade, Rule.Cascade)
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Adds a non-unique index on the parent key alone, for fetching all detail rows of one
            ' main record.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {[Fn](Fields.QTel5000MainGUID)})
        End Sub

        ''' <summary>
        ''' Looks up the field definition by the enum member's name, which triggers the lazy build
        ''' in DBFields on first use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.Area_Code_NPA) returns "Area_Code_NPA"; with IncludeTableInName set to True it
        ''' returns TableName followed by ".Area_Code_NPA", for use where columns from several
        ''' tables share a query.
        ''' </summary>
        Public ReadOnly Property [Fn](WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strFieldName As String = WhichField.ToString
                If IncludeTableInName = True Then
                    strFieldName = TableName & "." & strFieldName
                End If
                Return strFieldName
            End Get
        End Property
        ''' <summary>
        ''' Returns the same text as the class summary.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "Detail NXX related data for QTEL 5000 raw data import."
            End Get
        End Property
        ''' <summary>
        ''' Always returns True for this table.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Member names are the literal column names, and their order matches the order in which
        ''' GetFields adds the columns.
        ''' </summary>
        Public Enum Fields
            GUID
            QTel5000MainGUID
            Area_Code_NPA
            Record_Sequence_Number_within_NPA
            ''' <summary>
            ''' Each NXn pair repeats the same two columns for one digit n, giving twenty columns
            ''' for the digits 0 to 9.
            ''' </summary>
            Rate_Table_Line_Reference_NX0
            City_or_Country_Name_NX0
            Rate_Table_Line_Reference_NX1
            City_or_Country_Name_NX1
            Rate_Table_Line_Reference_NX2
            City_or_Country_Name_NX2
            Rate_Table_Line_Reference_NX3
            City_or_Country_Name_NX3
            Rate_Table_Line_Reference_NX4
            City_or_Country_Name_NX4
            Rate_Table_Line_Reference_NX5
            City_or_Country_Name_NX5
            Rate_Table_Line_Reference_NX6
            City_or_Country_Name_NX6
            Rate_Table_Line_Reference_NX7
            City_or_Country_Name_NX7
            Rate_Table_Line_Reference_NX8
            City_or_Country_Name_NX8
            Rate_Table_Line_Reference_NX9
            City_or_Country_Name_NX9
        End Enum
    End Class
#End Region

End Namespace
