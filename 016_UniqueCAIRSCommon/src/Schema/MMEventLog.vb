Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' The MMEventLog table
''' </summary>
Partial Public Class MMEventLog : Inherits BaseMMTable : Implements IClsDatabaseSchema : Implements Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' The MMEventLog table
    ''' </summary>
    Public Sub New()
        ' Nothing more to do.
    End Sub

    ''' <summary>
    ''' This sub is called to build a meta schema property object for this table's meta information.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        ' The event log is tied to two action classes, Users and ServiceExceptionLog, where the
        ' other tables in this set list only one.
        Dim Props As New MetaSchemaProperties
        Props.ActionClass.Add("Users")
        Props.ActionClass.Add("ServiceExceptionLog")
        Return Props
    End Function

    ''' <summary>
    ''' The name of the table that is defined by this class.
    ''' </summary>
    ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

    ''' <summary>
    ''' The following objects are the collectin of fields in the back-end database.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' Builds the column list and stores it in m_DbFields. DBFields caches the result, so
        ' calling this again replaces the cached collection. Each column is added under its enum
        ' name, which DBFieldItem uses as the lookup key.
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGUID))
        ' A Byte holds 0 to 255. The third argument is True for the key, type, time and message
        ' columns, and False for the columns whose descriptions allow them to be absent.
        m_DbFields.Add(New DBField(TableName, Fields.Message_Type.ToString, True, GetType(System.Byte), , , , , , "The message type related to this event.  This is an indication of the severity of the event."))
        m_DbFields.Add(New DBField(TableName, Fields.Date_and_Time.ToString, True, GetType(System.DateTime), , , , , , "The date and time of the event being logged."))
        m_DbFields.Add(New DBField(TableName, Fields.LineManagerGUID.ToString, False, GetType(System.Guid), , , , , , "The Line Manager that reported the log message.  If null, then the error was probably not reported by a line manager."))
        ' Int16 limits line numbers to 32767.
        m_DbFields.Add(New DBField(TableName, Fields.Line_Number.ToString, False, GetType(System.Int16), , , , , , "The line number that reported the error, if the error was reported on a specific line."))
        m_DbFields.Add(New DBField(TableName, Fields.Message_Information.ToString, True, GetType(System.String), , , , , , "The message related to this event."))
        m_DbFields.Add(New DBField(TableName, Fields.Error_Message.ToString, False, GetType(System.String), , , , , , "The error message, if any, related to this event."))
        m_DbFields.Add(New DBField(TableName, Fields.Error_Detail.ToString, False, GetType(System.String), , , , , , "The details of the error message, if any, related to this event."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' A collection of all the fields in the table.  Stores the field definition information needed to build the database and facilitate data management and transfer
    ''' </summary>
    ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The collection is built on the first read and reused by every later read on this
            ' instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            DBFields = m_DbFields
        End Get
    End Property

    Private ReadOnly Property FileGroup() As String
        Get
            Return "UserLogs"
        End Get
    End Property

    ''' <summary>
    ''' This function is called to build all indexes or constraints (UNIQUE, CLUSTER, etc.).
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The clustered index goes on Date_and_Time so log rows are stored in time order, which
        ' suits reading events by time range. It is non-unique because several events can share
        ' one timestamp. It is placed in the UserLogs file group.
        Dim oIndexArgs As New ADOMod.BuildIndexArgs
        With oIndexArgs
            .Table = dsNew.Tables(TableName)
            .SetFieldsToIndex({Fn(Fields.[Date_and_Time])})
            .ClusterOption = ADOMod.ClusterType.Clustered
            .FileGroup = FileGroup
            ADOMod.CreateIndexNonUnique(oIndexArgs)
        End With

        ' GUID must still be unique. A table can hold only one clustered index, and the time index
        ' already has it, so this constraint is explicitly non-clustered.
        Dim oConstraintArgs As New ADOMod.BuildConstraintArgs
        With oConstraintArgs
            .Table = dsNew.Tables(TableName)
            .SetFieldsToIndex({Fn(Fields.GUID)})
            .ClusteringOption = ADOMod.ClusterType.NonClustered
            ADOMod.CreateUNIQUEConstraint(oConstraintArgs)
        End With
    End Sub

    ''' <summary>
    ''' This sub is called to establish related table constraints.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules cascade. Deleting a line manager deletes its log rows, and changing its GUID
        ' rewrites LineManagerGUID here. Rows with a null LineManagerGUID are not touched.
        MMLineManager.RelateToGUID(dsNew, TableName, Fn(Fields.LineManagerGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' This sub is called to build indexes.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Indexes the foreign key column so per-manager lookups and the cascades above need not
        ' scan the whole log.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.LineManagerGUID)})
    End Sub

    ''' <summary>
    ''' : Function DBFieldItem - Returns the DBField objec that represents the given field.
    ''' </summary>
    ''' <param name="WhichField">WhichField - A value from the Fields enumeration.</param>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' 	This function is used to produce the table-qualified name of the given field.  This function supports natural joins by enforcing reference to a field name that can
    ''' 	be tied to table alias at runtime.
    ''' </summary>
    ''' <param name="WhichField">WhichField - The field that is being dereferenced.</param>
    ''' <param name="IncludeTableInName">IncludeTableInName Optional, if set to TRUE, includes the table name in the field name that is returned.  False by default.</param>
    ''' <returns>The qualified field name (as a string).</returns>
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Uses the enum name directly, so the column names added in GetFields must stay equal
            ' to the enum names.
            Fn = WhichField.ToString
            If IncludeTableInName = True Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    ''' <summary>
    ''' Attempts to generate conditions for a 1:1 join between the object's table and another table
    ''' </summary>
    ''' <param name="WhichField">The field to use to generate the join.</param>
    ''' <param name="Operator"> Must be "=", "!=" or "LIKE".</param>
    ''' <param name="Value">Must be expressed as an SQL constant, a variable or another field.</param>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    '''     Fields Enumeration - An enumeration of fields for this table.
    ''' </summary>
    Enum Fields
        ''' <summary>
        ''' The Unique Key
        ''' </summary>
        GUID
        ''' <summary>
        ''' The message type related to this event.  This is an indication of the severity of the event.
        ''' </summary>
        Message_Type
        ''' <summary>
        ''' The date and time of the event being logged.
        ''' </summary>
        Date_and_Time
        ''' <summary>
        ''' The Line Manager that reported the log message.  If null, then the error was probably not reported by a line manager.
        ''' </summary>
        LineManagerGUID
        ''' <summary>
        ''' The line number that reported the error, if the error was reported on a specific line.
        ''' </summary>
        Line_Number
        ''' <summary>
        ''' The message related to this event.
        ''' </summary>
        Message_Information
        ''' <summary>
        ''' The error message, if any, related to this event.
        ''' </summary>
        Error_Message
        ''' <summary>
        ''' The details of the error message, if any, related to this event.
        ''' </summary>
        Error_Detail
    End Enum 'Fields Enum

    ''' <summary>
    ''' The object name of the database table.
    ''' </summary>
    ReadOnly Property Description As String
        Get
            Description = "Enter table description"
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
