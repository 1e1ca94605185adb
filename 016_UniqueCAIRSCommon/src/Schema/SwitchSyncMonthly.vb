' Defines the table that stores a monthly recurrence pattern for Switch sync requests, as a set of
' DBField definitions plus the DataSet constraints that go with them. The field collection is
' built on the first read of DBFields. Fn, DBFieldItem and the constraint methods all look fields
' up in that cached collection by enum name. Each row hangs off a SwitchSyncRecurrenceMain record
' through RequestMainGUID, and both constraint methods expect dsNew to already hold a table named
' TableName.
Namespace Schema
Partial Public Class SwitchSyncMonthly
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' Builds a new metadata object on every call and tags it with the Switch action class; nothing
    ''' is cached here.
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
        ' Replaces any existing collection; the order of the Add calls below is the order the
        ' fields take in the collection.
        m_DbFields = New Unique.Utilities.DBFieldCollection
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncMonthly.Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncMonthly.Fields.RequestMainGUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncMonthly.Fields.MonthOption.ToString, True, GetType(Byte)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncMonthly.Fields.DayOfTheMonth.ToString, False, GetType(Integer)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncMonthly.Fields.EveryMonthsOnDayOfTheMonth.ToString, False, GetType(Integer)))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncMonthly.Fields.NthWeekDay.ToString, False, GetType(Byte)))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncMonthly.Fields.DayOfTheWeek.ToString, False, GetType(Byte)))

        'the interval for every month
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncMonthly.Fields.EveryMonthsOnNthDayOfSomeMonth.ToString, False, GetType(Integer)))


        Return m_DbFields
    End Function


    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The first read calls GetFields, which also assigns m_DbFields itself, and later
            ' reads return that same collection instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is made unique here; Fn reads DBFields, so this also triggers the lazy field
        ' build if it has not happened yet.
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(SwitchSyncMonthly.Fields.GUID))
    End Sub


    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Ties RequestMainGUID to the parent recurrence record, passing Rule.Cascade then
        ' Rule.None through unchanged to RelateToSwitchSyncRecurrenceGuid.
        SwitchSyncRecurrenceMain.RelateToSwitchSyncRecurrenceGuid(dsNew, Me.TableName, Fn(SwitchSyncMonthly.Fields.RequestMainGUID), Rule.Cascade, Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' provide indexing capability in order to access DBField
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSyncMonthly.Fields) As Unique.Utilities.DBField
        Get
            ' The key is the enum member's name, the same string GetFields used when adding each
            ' field.
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' With IncludeTableInName True the result is the table name, a dot, then PermName.
            Dim FieldName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then FieldName = Me.TableName & "." & FieldName
            Return FieldName
        End Get
    End Property

    ''' <summary>
    ''' Provides A basic Join where Field = Value
    ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Nothing is inserted between the parts, so the caller supplies spacing and any
            ' quoting; SQLJoin(Fields.GUID, " = ", "@id") gives the qualified GUID name followed
            ' by " = @id".
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function


    Public ReadOnly Property Description As String
        Get
            Return "Table for storing Switch Sync Monthly Recurrence Pattern"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
