' Defines the table that stores a yearly recurrence pattern for Switch sync requests: its field
' list, a unique constraint on GUID, and a relation from RequestMainGUID to the
' SwitchSyncRecurrenceMain parent. DBFields builds the collection once and caches it, and every
' lookup through DBFieldItem, Fn and SQLJoin goes through that cache by enum name. The constraint
' methods work on a DataSet that must already contain a table named TableName.
Namespace Schema
Partial Public Class SwitchSyncYearly
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' A fresh metadata object is returned on every call, carrying only the Switch action class.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim o As New Meta.DBSchema.MetaSchemaProperties
        o.ActionClass.Add("Switch")
        Return o
    End Function


    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        ' Overwrites the cached collection; fields land in the collection in the order of these
        ' Add calls.
        m_DbFields = New Unique.Utilities.DBFieldCollection
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncYearly.Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncYearly.Fields.RequestMainGUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncYearly.Fields.YearOption.ToString, True, GetType(Byte)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncYearly.Fields.MonthOfEveryOption.ToString, False, GetType(Byte)))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncYearly.Fields.DayOfTheMonth.ToString, False, GetType(Integer)))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncYearly.Fields.Nth.ToString, False, GetType(Byte)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncYearly.Fields.DayOfTheWeek.ToString, False, GetType(Byte)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncYearly.Fields.MonthOfNthWeekDayOption.ToString, False, GetType(Byte)))

        Return m_DbFields
    End Function


    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' Built on first access only, so any later change to GetFields shows up only in a new
            ' instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Fn resolves the column through DBFields, so this call builds the field cache if needed.
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(SwitchSyncYearly.Fields.GUID))
    End Sub


    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rows are related to their parent recurrence record through RequestMainGUID; the two Rule
        ' values are handed through to RelateToSwitchSyncRecurrenceGuid in this order.
        SwitchSyncRecurrenceMain.RelateToSwitchSyncRecurrenceGuid(dsNew, Me.TableName, Fn(SwitchSyncYearly.Fields.RequestMainGUID), Rule.Cascade, Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' provide indexing capability in order to access DBField
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSyncYearly.Fields) As Unique.Utilities.DBField
        Get
            ' Looks up by the enum member's name, matching the name each field was added under in
            ' GetFields.
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns PermName, prefixed with the table name and a dot when IncludeTableInName is
            ' True.
            Dim FieldName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then FieldName = Me.TableName & "." & FieldName
            Return FieldName
        End Get
    End Property

    ''' <summary>
    ''' Provides A basic Join where Field = Value
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Plain concatenation: the operator and value are appended verbatim, so the caller
        ' supplies spaces and quoting.
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property Description As String
        Get
            Return "Table for storing Switch Sync Yearly Recurrence Pattern"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class

End Namespace
