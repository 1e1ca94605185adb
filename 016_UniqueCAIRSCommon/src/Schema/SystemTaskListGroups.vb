' Defines the SystemTaskListGroups table, a GUID key plus a task group name, placed in the Users
' action class. DBFields builds the two column definitions on first access and caches them in
' m_DbFields. Fn and SQLJoin read the stored PermName through DBFieldItem. CreateTableConstraints
' makes GUID unique. Other tables are tied to this GUID through the shared RelateToTaskGroupGUID.
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class SystemTaskListGroups
		Implements IClsDatabaseSchema
		Implements Unique.Utilities.IClsDataDefinition

        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret = New MetaSchemaProperties()

            ' Unlike the other schema classes in this set, which use SystemSettings, this one uses
            ' the Users action class.
            ret.ActionClass.Add("Users")

            Return ret
        End Function
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return SystemTaskListGroups.TblName
            End Get
        End Property
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' This reassigns the cache on every call; DBFields calls it only while m_DbFields is
            ' Nothing.
            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SystemTaskListGroups.Fields.GUID.ToString(), True, GetType(System.Guid), 0))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SystemTaskListGroups.Fields.Task_Group_Name.ToString(), True, GetType(String), 120, Unique.Utilities.DbFieldDefault.SystemDefined, , , , "Task Group Name"))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Lazy initialisation, so the same collection is shared by every later lookup on
                ' this instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' The table named TableName must already be in dsNew. The bare column name is used
			' because DataSet columns are not table-qualified.
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(SystemTaskListGroups.Fields.GUID, IncludeTableInName:=False)})
		End Sub
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SystemTaskListGroups.Fields) As Unique.Utilities.DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property

        Public ReadOnly Property Fn(ByVal WhichField As SystemTaskListGroups.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Reads PermName through DBFieldItem, which builds the field cache on first use,
                ' and adds the TableName prefix and a dot only when asked.
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Fn = Me.TableName & "." & Fn
                End If
            End Get
        End Property
        Function SQLJoin(ByVal WhichField As SystemTaskListGroups.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Appends the operator and the value verbatim, with no spacing or quoting; for
            ' example, " = " and "@g" yield the qualified column followed by " = @g".
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Task Group Name"
            End Get
        End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
		''' <summary>
		''' Relates this table to any other table, using the GUID in the other table.
		''' </summary>
		Friend Shared Sub RelateToTaskGroupGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule,
												ByVal UpdateRule As Data.Rule)
			' A temporary instance is needed because this method is Shared while TableName and Fn
			' are instance members. Calling Fn on it also builds that instance's field cache.
			Dim myobj = New SystemTaskListGroups
			' The GUID column name is passed without the table prefix so that it matches the
			' DataSet column name. DeleteRule and UpdateRule are passed through unchanged.
			Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, myobj.TableName, p_GUIDFieldToRelate, myobj.Fn(SystemTaskListGroups.Fields.GUID, False), DeleteRule, "", UpdateRule)
		End Sub
	End Class

End Namespace
