' Defines User_Activity_Log_ModelState, a child of User_Activity_Log holding a model state record
' per log row: a binary hash, a size, optional state text and an optional related record GUID. It
' uses the same lazy field cache as the other schema classes. LogGUID is linked to UserActivityLog
' in two ways: a schema relationship on the field from UserActivityLog.GUIDRelationship, and a
' foreign key from RelateToLogGUID whose cascade rules remove or rekey these rows along with their
' log row. The unique constraint on LogGUID alone allows at most one row per log entry.
Imports Unique.Utilities.ADOMod
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Diagnostics = System.Diagnostics
Imports Unique.Remedy
Imports Unique.Cairs.APIBase
Imports Unique.Utilities.StringUtilities
Imports System.Data.SqlTypes
Imports Microsoft.Win32
Imports WelbeNex.Base

Namespace Schema
	''' <summary>
	''' Table sued to host State Stacks for ModelStatus logs.
	''' </summary>
	Partial Public Class UserActivityLogModelState
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		''' <summary>
		''' Same meta properties as the parent log table: a system table in the "Users" action
		''' class.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim t_metaProp As New Meta.DBSchema.MetaSchemaProperties
			With t_metaProp
				.IsSystemTable = True
				.ActionClass.Add("Users")
			End With
			Return t_metaProp
		End Function
#Region " Enumerations and Constants "
		Public Shadows ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Public Const TblName As String = "User_Activity_Log_ModelState"
		Public Enum Fields
			LogGUID
			ModelStateHash
			ModelStateSize
			ModelState
			RelatedRecord_GUID
		End Enum
#End Region
		Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return Me.DBFields.Item(WhichField.ToString)
			End Get
		End Property
		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Built once on first access; GetFields also writes the field itself.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Example: Fn(Fields.ModelStateSize, True) gives "User_Activity_Log_ModelState." followed
		''' by that field's PermName.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim t_ret As String = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then t_ret = TableName & "." & t_ret
				Return t_ret
			End Get
		End Property
		Public Shadows Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				' The schema relationship descriptor comes from a fresh UserActivityLog instance
				' each time GetFields runs.
				.Add(New DBField(TableName, Fields.LogGUID.ToString, True, GetType(System.Guid), p_schemaRelationship:=UserActivityLog.GUIDRelationship))
				' The hash is typed as SqlBinary, and no length is given for it here.
				.Add(New DBField(TableName, Fields.ModelStateHash.ToString, True, GetType(SqlBinary), p_fieldDescription:="Stores historical information regarding User Activity with a specified storage format."))
				.Add(New DBField(TableName, Fields.ModelStateSize.ToString, True, GetType(Integer), p_fieldDescription:="Defines Model State Size which limits the amount of historical information stored."))
				' ModelState and RelatedRecord_GUID are passed False as the third argument, while
				' the first three fields are passed True. Their text is supplied positionally
				' after skipped optional arguments, not by name as on the lines above.
				.Add(New DBField(TableName, Fields.ModelState.ToString, False, GetType(String), , , , , , "The model state of the logged activity."))
				.Add(New DBField(TableName, Fields.RelatedRecord_GUID.ToString, False, GetType(Guid), , , , , , "The record the activity relates to."))

			End With

			Return m_DbFields
		End Function

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' RelateToLogGUID passes Cascade for both rules, so a deleted or rekeyed log row
			' carries its model state row with it.
			UserActivityLog.RelateToLogGUID(dsNew, Me.TableName, Me.Fn(UserActivityLogModelState.Fields.LogGUID))
		End Sub

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Dim t_ConstraintArgs As New BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
			' Only LogGUID is in the constraint, so a second model state row for the same log
			' entry is rejected.
			t_ConstraintArgs.SetFieldsToIndex({Fn(UserActivityLogModelState.Fields.LogGUID)})
			' No ClusteringOption is set, unlike the parent's GUID constraint, so the
			' BuildConstraintArgs default applies.
			t_ConstraintArgs.FileGroup = "UserLogs"
			CreateUNIQUEConstraint(t_ConstraintArgs)
		End Sub

		''' <summary>
		''' No extra indexes; the LogGUID unique constraint is the only index-like structure defined
		''' for this table.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub


		''' <summary>
		''' Visible to User.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				' Always True for this table.
				Return True
			End Get
		End Property

		''' <summary>
		''' Table description.
		''' </summary>
		Public ReadOnly Property Description() As String
			Get
				Return "Identifies the User Activity Log and stores historical information regarding User Activity. " &
								"Model State Size limits the amount of historical informatio stored to minimize over use of memeory storage."
			End Get
		End Property

	End Class
End Namespace
