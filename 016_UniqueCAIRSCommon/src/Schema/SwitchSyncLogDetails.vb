' Defines the detail table of timestamped messages tied to a sync log row: three fields, a foreign
' key to SwitchSyncLog and a non-unique index on that key. The field cache works as in
' SwitchSyncLog: DBFields builds m_DbFields on first read, and Fn maps a Fields member to its
' PermName. CreateForeignKeyConstraints hands its own SwitchSyncLogGUID column name to
' SwitchSyncLog.RelateToSwitchSyncLogGuid, so this link gets that helper's cascade rules.
Imports Unique.Utilities


Namespace Schema
Partial Public Class SwitchSyncLogDetails
     Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        Dim metaProps As New Meta.DBSchema.MetaSchemaProperties

        metaProps.ActionClass.Add("Switch")

        Return metaProps

    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection

        ' Builds a new collection on each call and stores it in m_DbFields; DBFields calls it only
        ' when that cache is empty.
        m_DbFields = New DBFieldCollection

        With m_DbFields

            ' The table has no GUID column of its own, so a row is tied to a log entry only
            ' through SwitchSyncLogGUID, and several rows may share one value.
            .Add(New DBField(TableName, SwitchSyncLogDetails.Fields.SwitchSyncLogGUID.ToString, True, GetType(Guid)))

            .Add(New DBField(TableName, SwitchSyncLogDetails.Fields.Time_of_Message.ToString, True, GetType(Date), _
                             , DbFieldDefault.DateNow))
            .Add(New DBField(TableName, SwitchSyncLogDetails.Fields.Details.ToString, True, GetType(String)))

        End With

        Return m_DbFields

    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property


    ''' <summary>
    ''' Left empty, so no column in this table is made unique.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        SwitchSyncLog.RelateToSwitchSyncLogGuid(dsNew, TableName, Fn(Fields.SwitchSyncLogGUID))

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' A non-unique index on the log link, which allows any number of detail rows per log
        ' entry.
        ADOmod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(SwitchSyncLogDetails.Fields.SwitchSyncLogGUID))
    End Sub

    Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.Details, True) returns TableName, a dot and the Details field's
    ''' PermName.
    ''' </summary>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sOut As String
            sOut = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                sOut = TableName & "." & sOut
            End If
            Return sOut
        End Get
    End Property

    ''' <summary>
    ''' Adds no spaces or quoting between the qualified name, the operator and the value.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property Description() As String
        Get
            Return "Enter table description"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Enum Fields
        SwitchSyncLogGUID
        Time_of_Message
        Details
    End Enum
End Class
End Namespace
