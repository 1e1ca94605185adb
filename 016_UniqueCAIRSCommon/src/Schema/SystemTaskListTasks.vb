' Describes the task list table to the shared schema tooling: its typed field list, a unique key
' on GUID, and a cascading link from TaskGroupGUID to the task group table. GetFields builds the
' field definitions once and DBFields caches them. DBFieldItem, Fn and SQLJoin all read that
' cache, so the first name lookup triggers the build. Fn turns a Fields member into the stored
' column name, optionally table-qualified. The constraint methods use Fn so that DataSet column
' names match the field definitions.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class SystemTaskListTasks : Implements IClsDatabaseSchema, IClsDataDefinition

#Region " IClsDatabaseSchema implementation "

        ''' <summary>
        ''' Returns new metadata whose only action class is "Users"; each call builds a fresh
        ''' object.
        ''' </summary>
        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim SchemaProps As New Meta.DBSchema.MetaSchemaProperties
            SchemaProps.ActionClass.Add("Users")
            Return SchemaProps
        End Function

        ''' <summary>
        ''' Builds a new collection, stores it in m_DbFields and also returns it, so calling it
        ''' again replaces the cached definitions rather than adding to them.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection()
            ' GUID is the only field here with the Forced default, and it is the column made
            ' unique in CreateTableConstraints.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.TaskGroupGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Runtime, , , , "GUID of the SystemTaskListGroups Table"))
            ' The numeric argument after the type is given only for String columns: 200 here, 50
            ' for Status and Priority, 500 for Task_Description, and none for Task_URL.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Task_Name.ToString, True, GetType(System.String), 200, DbFieldDefault.Runtime))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Task_Number.ToString, False, GetType(System.Int32), , DbFieldDefault.Runtime))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Status.ToString, False, GetType(System.String), 50, DbFieldDefault.Runtime))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Priority.ToString, False, GetType(System.String), 50, DbFieldDefault.Runtime))
            ' Completed and Is_Reported are the two Boolean fields, and both use the Null default.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Completed.ToString, True, GetType(System.Boolean), , DbFieldDefault.Null))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Task_URL.ToString, False, GetType(System.String), , DbFieldDefault.Runtime))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Task_Description.ToString, False, GetType(System.String), 500, DbFieldDefault.Runtime))

            ' UserGuid and Assigned_To both take their relationship from the user lookup; they
            ' differ only in the argument passed to GUIDRelationship, which is Nothing here and
            ' "Assigned To" on the next field.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.UserGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.Runtime, UserLookup.GUIDRelationship(Nothing)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Assigned_To.ToString, False, GetType(System.Guid), , DbFieldDefault.Runtime, UserLookup.GUIDRelationship("Assigned To")))
            ' Open_Date is the only date with the CurrentDate default; Close_Date, Revision_Date
            ' and Due_Date are left to Runtime.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Open_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.CurrentDate))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Close_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.Runtime))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Revision_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.Runtime))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Due_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.Runtime))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Is_Reported.ToString, False, GetType(System.Boolean), , DbFieldDefault.Null))

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read fills m_DbFields, and later reads return the same collection for
                ' the life of this instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Expects dsNew to already contain a table named TableName; the column name comes from
            ' Fn, so it matches the field definition.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links TaskGroupGUID to the task group table and passes Cascade for both rule
            ' arguments.
            SystemTaskListGroups.RelateToTaskGroupGUID(dsNew, TableName, Fn(Fields.TaskGroupGUID), Data.Rule.Cascade, Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Adds no indexes for this table; the body is empty while the member still satisfies
        ''' IClsDatabaseSchema.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Looks up the definition by the enum member's text, so only members added in GetFields
        ''' have an entry; SystemTaskListPrimaryKey through GroupGUID are not added there.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the field's PermName, prefixed with TableName and a dot when IncludeTableInName
        ''' is True; for example, Fn(Fields.Status, True) gives TableName &amp; "." &amp; the Status
        ''' PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ReturnVal As String
                ReturnVal = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    ReturnVal = Me.TableName & "." & ReturnVal
                End If
                Return ReturnVal
            End Get
        End Property
        ''' <summary>
        ''' Concatenates the qualified name, the operator and the value with nothing between them,
        ''' so SQLJoin(Fields.Completed, " = ", "1") yields the table-qualified Completed name
        ''' followed by " = 1"; any spacing or quoting must already be in Operator and Value.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region

        Public ReadOnly Property Description() As String
            Get
                Return "Task List table. The names of the tasks belonging to their Task Group is also mentioned in this table"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Returns the shared TblName, so every instance reports the same table name.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Member names double as the names given to DBField in GetFields; the first sixteen are
        ''' defined there, and the last six have no DBField in that collection.
        ''' </summary>
        Public Enum Fields
            GUID
            TaskGroupGUID
            Task_Name
            Task_Number
            Status
            Priority
            Completed
            Task_URL
            Task_Description
            UserGuid
            Assigned_To
            Open_Date
            Close_Date
            Revision_Date
            Due_Date
            Is_Reported
            SystemTaskListPrimaryKey
            UserId
            Tc_Task_Description
            Tx_Task_Name
            ActionName
            GroupGUID
        End Enum
    End Class
End Namespace
