Imports Unique.Utilities.ADOMod
Imports Unique.Utilities

Imports System.Data

Namespace Schema

    Partial Public Class UserActivityLogConversionTask
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary> The status of the conversion task. </summary>
        Public Enum Status

            ''' <summary> The task is available, but is not yet running. </summary>
            Available

            ''' <summary> The task is currently running. </summary>
            Running

            ''' <summary> The task was run, but then stopped by the operator. Start/Stop button should be available. </summary>
            Stopped

            ''' <summary> The task was run until completion. </summary>
            Completed

        End Enum

        ''' <summary> Table Fields. </summary>
        Public Enum Fields

            ''' <summary> GUID. </summary>
            GUID

            ''' <summary> The name of the activity log task. </summary>
            Task_Name

            ''' <summary> If the task is currently running, then the start date from Activity log. </summary>
            Activity_Start_Date

            ''' <summary> If the task is currently running, then the end date from Activity log. </summary>
            Activity_End_Date

            ''' <summary> (Default 5000) Records To Process in each iteration. </summary>
            [Records_To_Process_Per_Iteration]

            ''' <summary> Is the task Recurring (1) or Run Once (0). </summary>
            Is_Recurring_Task

            ''' <summary> The current status of the task. </summary>
            Status

            ''' <summary> Description. </summary>
            Description
        End Enum

        ''' <summary> Gets the meta properties of the table. </summary>
        ''' <returns> The meta schema properties. </returns>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            ' These are the same meta settings as the other activity log tables: a system table
            ' under the "Users" action class.
            GetMetaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            With GetMetaProperties
                .IsSystemTable = True
                .ActionClass.Add("Users")
            End With

        End Function

        ''' <summary> The table name. </summary>
        ''' <value> The name of the table. </value>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary> Builds the table fields. </summary>
        ''' <returns> A populated DBFieldCollection. </returns>
        Private Function GetFields() As DBFieldCollection

            ' Called only from DBFields while the cached collection is Nothing, so the list is
            ' built once per instance.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, _
                True, GetType(System.Guid)))
            ' Limited to 100 characters. It is also the field listed with GUID in
            ' GUIDRelationship.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Task_Name.ToString, _
                True, GetType(String), 100, DbFieldDefault.EMPTYSTRING))
            ' Both activity dates are optional, so a task that has not run yet can leave them
            ' empty.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Activity_Start_Date.ToString, _
                False, GetType(Date), , DbFieldDefault.EMPTYSTRING))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Activity_End_Date.ToString, _
                False, GetType(Date), , DbFieldDefault.EMPTYSTRING))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Records_To_Process_Per_Iteration.ToString, _
                True, GetType(Integer), , DbFieldDefault.EMPTYSTRING))

            m_DbFields.Add(New DBField(Me.TableName, Fields.Is_Recurring_Task.ToString, _
                True, GetType(Boolean), , DbFieldDefault.EMPTYSTRING))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Description.ToString, _
                False, GetType(String), , DbFieldDefault.EMPTYSTRING))
            ' Stored as a Byte holding the Status ordinal: Available=0, Running=1, Stopped=2,
            ' Completed=3. Reordering or inserting members changes what existing rows mean. The
            ' dropdown choices come from the same enum, so they change with it.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Status.ToString, _
                False, GetType(Byte), , DbFieldDefault.BLANK _
                , , , , , , New DBField.DropdownManagerClass(GetType(Status))))

            Return m_DbFields
        End Function

        ''' <summary> Gets the database fields. </summary>
        ''' <value> A DBFieldCollection. </value>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built on first access and cached. DBFieldItem goes through
                ' here.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary> Creates the table level constraints </summary>
        ''' <param name="dsNew"> The dataset being used to Deploy or update the database. </param>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            Dim args As New BuildConstraintArgs()
            With args
                .Table = dsNew.Tables(Me.TableName)
                ' Fn returns the enum text here, so this constraint is on the column named GUID.
                .SetFieldsToIndex(Fn(Fields.GUID))
                ' This is the same file group as the other activity log tables.
                .FileGroup = "UserLogs"

            End With
            ADOMod.CreateUNIQUEConstraint(args)

        End Sub

        ''' <summary> Creates the foreign key constraints. </summary>
        ''' <param name="dsNew"> The dataset being used to Deploy or update the database. </param>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        ''' <summary> Creates the non-unique indexes. </summary>
        ''' <param name="dsNew"> The dataset being used to Deploy or update the database. </param>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            Return Fn(WhichField, True) & [Operator] & Value

        End Function

        ''' <summary> Gets the name of the field. </summary>
        ''' <param name="WhichField"> The WhichField. </param>
        ''' <param name="IncludeTableInName"> The include table in name. </param>
        ''' <value> The name of the field. </value>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' The other activity log tables use the DBField's PermName, but this returns the
                ' enum member text. Each Fields member must therefore match its column name
                ' exactly.
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' The lookup key is the member text, matching the names GetFields registers.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary> Gets the description of the table. </summary>
        ''' <value> The description. </value>
        Public ReadOnly Property Description As String
            Get
                Return "List of Activity Log conversion tasks"
            End Get
        End Property

        ''' <summary> Gets the visible to user. </summary>
        ''' <value> True if visible to user, false if not. </value>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#Region " CodeMod Helper UserActivityLogConversionTask "

        ''' <summary> Relate to User Activity Log Conversion Task GUID. </summary>
        ''' <param name="p_dsNew">          The dataset being used to Deploy or update the database. </param>
        ''' <param name="p_TableToRelate">  The table to relate. </param>
        ''' <param name="p_FieldToRelate">  The field to relate. </param>
        ''' <param name="DeleteRule">       The delete rule. (Optional, default Rule.Cascade) </param>
        ''' <param name="UpdateRule">       The update rule. (Optional, default Rule.None) </param>
        Friend Shared Sub RelateToUserActivityLogConversionTaskGUID(ByVal p_dsNew As DataSet _
                    , ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String _
                    , Optional ByVal DeleteRule As Rule = Rule.Cascade _
                    , Optional ByVal UpdateRule As Rule = Rule.None)

            ' The instance is needed only to read TableName and Fn for the referenced side.
            Dim obj As New UserActivityLogConversionTask

            ' Points p_FieldToRelate in the other table at this table's GUID. With the Cascade
            ' default, deleting a task also deletes the referencing rows under ADO.NET
            ' Rule.Cascade.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, obj.TableName _
                    , p_FieldToRelate, obj.Fn(UserActivityLogConversionTask.Fields.GUID), DeleteRule, , UpdateRule)

        End Sub

        ''' <summary> Needed for the GUID Relationship. </summary>
        ''' <returns> GUID for a Relationship reference. </returns>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim obj As New UserActivityLogConversionTask
            ' Related tables key on GUID. Task_Name is the field supplied with that key in the
            ' relationship.
            Return New DBField.SchemaRelationship(obj, UserActivityLogConversionTask.Fields.GUID.ToString, New String() {UserActivityLogConversionTask.Fields.Task_Name.ToString})
        End Function

#End Region

    End Class
End Namespace
