' Defines the schema of the Switch Sync recurrence table: its columns, its unique constraints and
' its foreign key to the Switch Sync project table. DBFields builds the column list lazily on
' first use. Fn and DBFieldItem look up columns by the Fields enum name. The constraint and key
' routines read those column names, so they depend on that lazy list being built.
Imports Unique.Utilities

Namespace Schema
Partial Public Class SwitchSyncRecurrenceMain
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProps As New Meta.DBSchema.MetaSchemaProperties
        ' Tags the table's metadata with the "Switch" action class; a fresh object is built on
        ' each call.
        metaProps.ActionClass.Add("Switch")
        Return metaProps
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        ' Each call replaces m_DbFields with a new collection, so calling this directly discards
        ' any collection built earlier.
        m_DbFields = New DBFieldCollection
        With m_DbFields
            ' Each column name comes from the Fields enum's ToString, so renaming an enum member
            ' renames the column.
            .Add(New DBField(TableName, SwitchSyncRecurrenceMain.Fields.GUID.ToString, True, GetType(Guid), , , , , , "")) 'Primary Key
            ' StartTime, StartDate and EndDateValue are text of at most 50 characters, not Date,
            ' so nothing here checks that they hold a valid time or date.
            .Add(New DBField(TableName, SwitchSyncRecurrenceMain.Fields.StartTime.ToString, True, GetType(String), 50, , , , , ""))
            .Add(New DBField(TableName, SwitchSyncRecurrenceMain.Fields.RecurrencePattern.ToString, True, GetType(String), 50, , , , , ""))
            .Add(New DBField(TableName, SwitchSyncRecurrenceMain.Fields.StartDate.ToString, True, GetType(String), 50, , , , , ""))
            .Add(New DBField(TableName, SwitchSyncRecurrenceMain.Fields.EndDateType.ToString, True, GetType(Byte), , , , , , ""))
            ' EndDateValue may be null while EndDateType is required.
            .Add(New DBField(TableName, SwitchSyncRecurrenceMain.Fields.EndDateValue.ToString, False, GetType(String), 50, , , , , ""))
            ' DbFieldDefault.None gives no default, so every insert has to supply the project
            ' GUID.
            .Add(New DBField(TableName, SwitchSyncRecurrenceMain.Fields.SwitchSyncProjectGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "Foreign key referencing the Switch Sync Project"))
        End With

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the collection only on first access; later reads return the same instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Fn returns the bare column name here because each constraint is placed on a single
        ' table.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' The unique constraint on SwitchSyncProjectGUID allows at most one recurrence row per
        ' sync project.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchSyncProjectGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Deleting a project deletes its recurrence row; changing the project's key is not
        ' cascaded.
        SwitchSyncProject.RelateToSwitchSyncProjectGuid(dsNew, TableName, Fn(Fields.SwitchSyncProjectGUID), Rule.Cascade, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks up the column by the enum member's text, so Fields.StartTime finds the field
            ' added as "StartTime".
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sOut As String
            ' PermName comes from the DBField entry, not straight from the enum text.
            sOut = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                ' With IncludeTableInName, Fields.GUID yields TblName & "." & that field's
                ' PermName, which qualifies the column when several tables share a query.
                sOut = TableName & "." & sOut
            End If
            Return sOut
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Joins the parts with no added spacing or quoting, so SQLJoin(Fields.GUID, " = ", "'x'")
        ' gives "<table>.<column> = 'x'". The caller must supply both the spaces and the quotes.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
        Get
            Return "Table for storing Switch Sync recurrence "
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Both rules default to Rule.None, so callers get cascading only when they ask for it.
    ''' </summary>
    Friend Shared Sub RelateToSwitchSyncRecurrenceGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, _
                                               Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
        ' A throwaway instance supplies this table's name and its GUID column name.
        Dim bo As New SwitchSyncRecurrenceMain
        ' Points the other table's column at this table's GUID, so rows there must reference an
        ' existing recurrence row.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, bo.TableName, p_FieldToRelate, bo.Fn(Fields.GUID), DeleteRule, , UpdateRule)
    End Sub

    ''' <summary>
    ''' Member names double as column names through ToString, as GetFields and DBFieldItem both rely
    ''' on.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchSyncProjectGUID
        RecurrencePattern
        StartTime
        StartDate
        EndDateType
        EndDateContent
        SwitchSyncRecurrenceMainGUID
        EndDateValue
    End Enum
End Class
End Namespace
