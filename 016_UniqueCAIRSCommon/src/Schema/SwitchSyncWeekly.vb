' Defines the schema for a table that holds a weekly recurrence pattern for a switch sync. Each
' row has a week count plus one Boolean column for each weekday, and is tied to a parent
' recurrence record through RequestMainGUID. DBFields is built lazily on first use, and Fn
' resolves names through the default DBFieldItem property to each field's PermName. SQLJoin uses
' Fn to build a qualified comparison. The constraint methods expect dsNew to already contain a
' table named TableName, and add a unique GUID key plus the relation to the parent recurrence
' table.
Imports Unique.CUtil
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ADOMod.Schema
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema
    Partial Public Class SwitchSyncWeekly
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "Constructor/Properties"
#Region "Table Name"
        ''' <summary>
        ''' Serves as the key into dsNew.Tables for both constraint methods and as the prefix Fn
        ''' adds when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region 'Table Name
#Region "Meta Properties"
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim SchMeta As New MetaSchemaProperties()
            'Only put things here to OVERRIDE the default behavior
            SchMeta.ActionClass.Add("Switch")
            Return SchMeta
        End Function
#End Region 'Meta Properties
#End Region 'Constructor/Properties
#Region "Fields"
        ''' <summary>
        ''' The seven day members become Boolean columns, which GetFields adds Sunday through
        ''' Saturday. The ToString text of each member is the key that DBFieldItem uses to find its
        ''' field.
        ''' </summary>
        Public Enum Fields
            GUID
            RequestMainGUID
            NumberOfWeeks
            Sunday
            Monday
            Tuesday
            Wednesday
            Thursday
            Friday
            Saturday
        End Enum
        'This object holds all of the field definitions for the table.  These are used several ways.
        'This information is used in code.  
        'Default data values can be set here as well.  
        Private m_DbFields As Utilities.DBFieldCollection
        ''' <summary>
        ''' Built on the first read and cached in m_DbFields, so Fn, SQLJoin and DBFieldItem all
        ''' share one collection per instance.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Replaces m_DbFields with a new collection and adds ten fields in enum order. Each field
        ''' passes True as the third argument and an empty string as its description.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.RequestMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            ' NumberOfWeeks is stored as an Integer, while the weekday columns that follow are
            ' Booleans.
            m_DbFields.Add(New DBField(TableName, Fields.NumberOfWeeks.ToString, True, GetType(Integer), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Sunday.ToString, True, GetType(Boolean), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Monday.ToString, True, GetType(Boolean), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Tuesday.ToString, True, GetType(Boolean), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Wednesday.ToString, True, GetType(Boolean), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Thursday.ToString, True, GetType(Boolean), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Friday.ToString, True, GetType(Boolean), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Saturday.ToString, True, GetType(Boolean), 0, DbFieldDefault.Included, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))

            Return m_DbFields
        End Function
#End Region
#Region "Constraints"
        ''' <summary>
        ''' Only GUID is made unique, so the table itself does not restrict how many rows share one
        ''' RequestMainGUID.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'GUIDs should be unique
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links RequestMainGUID to the recurrence main table, passing Cascade and then None as
            ' the two rule arguments, the same as the daily pattern table.
            SwitchSyncRecurrenceMain.RelateToSwitchSyncRecurrenceGuid(dsNew, TableName, Fn(Fields.RequestMainGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Indexes will be created as needed
        End Sub
#End Region
#Region "Utility"
        ''' <summary>
        ''' Looks up the field through DBFieldItem and returns its PermName. For example,
        ''' Fields.Friday returns that field's PermName, or TableName plus a dot plus it when
        ''' IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strRet As String = Me(WhichField).PermName
                If IncludeTableInName Then strRet = TableName & "." & strRet
                Return strRet
            End Get
        End Property

        ''' <summary>
        ''' Builds on Fn with the table prefix, so the column text comes from PermName, and no
        ''' spaces are placed around Operator.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Gives the qualified column, Operator, then Value unchanged, e.g. "=" and "5" give the table name
            ' followed by ".NumberOfWeeks=5". The caller adds any quoting.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Looks up DBFields by the enum text, and Fn depends on this lookup to reach PermName.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Table for storing Switch Sync Weekly Recurrence Pattern"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#End Region 'Utility
    End Class
End Namespace
