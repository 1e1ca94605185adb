' Defines the hidden association table that records which feature codes belong to a package within
' a software load. Each row holds a package GUID, a software load GUID and a feature code GUID,
' and the three together must be unique. The package and load columns are related as a pair to
' SwitchPackageBySoftwareLoad, and the code column references SwitchFeatureCode. Fields are
' created lazily through DBFields, and Fn resolves names through those fields, so building
' constraints also builds the field list.
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SwitchFeaturePackageAssociation
			Implements IClsDatabaseSchema
			Implements Utilities.IClsDataDefinition

			Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
				Dim mp As New MetaSchemaProperties()
				mp.ActionClass.Add("Switch")
				Return mp
			End Function

			Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
			End Property

			Private Function GetFields() As DBFieldCollection
				m_DbFields = New DBFieldCollection
				m_DbFields.Add(New DBField(TableName, _
																   Fields.Package_GUID.ToString, _
																   True, _
																   GetType(Guid), _
																   0, _
																   DbFieldDefault.PermissionsNotEditable))
				m_DbFields.Add(New DBField(TableName, _
																   Fields.Software_Load_GUID.ToString, _
																   True, _
																   GetType(Guid), _
																   0, _
																   DbFieldDefault.PermissionsNotEditable, _
																   Nothing, Nothing, DBField.SqlAggregateType.None, _
																   "Identifies the Software Load for the selected Package."))

				' The SwitchFeatureCode relationship is given straight to the constructor here,
				' rather than set on the field afterwards.
				m_DbFields.Add(New DBField(TableName, _
																   Fields.Code_GUID.ToString, _
																   True, _
																   GetType(Guid), _
																   0, _
																   DbFieldDefault.PermissionsNotEditable, _
																   SwitchFeatureCode.GUIDRelationship(), Nothing, DBField.SqlAggregateType.None, _
																   "Identifies the Feature for the selected Package."))


				Return m_DbFields
			End Function


			Enum Fields
			                Package_GUID
			   Software_Load_GUID
			   Code_GUID

			End Enum
			''' <summary>INDEX: Returns the DBField object for the specified field</summary>
			Default Public Shadows ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
				Get
					Return Me.DBFields.Item(WhichField.ToString)
				End Get
			End Property


			Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get

			End Property


			Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
				Get
				Dim strName As String
				' Return the name of the field so other schema classes can make filter values below
				strName = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName = True Then strName = TableName & "." & strName

				Return strName
			End Get
			End Property


	''' <summary>
	''' Returns the SQL Join between the current table and another table
	''' </summary>
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		' For table T and PermName Code_GUID, SQLJoin(Code_GUID, "=", "C.GUID") yields
		' "T.Code_GUID=C.GUID".
		Return Fn(WhichField, True) & [Operator] & Value
	End Function
    
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' False is passed explicitly but matches the default, giving the bare column names that
		' the key builders receive.
		SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.Code_GUID, False), Rule.None, Rule.None)
		' The load and package columns are passed together to build one relation against
		' SwitchPackageBySoftwareLoad. Rule.None means changes there are not cascaded here.
		SwitchPackageBySoftwareLoad.RelateToSoftwareLoadAndPackage(dsNew, TableName, Fn(Fields.Software_Load_GUID, False), Fn(Fields.Package_GUID, False), Rule.None, Rule.None)
	End Sub


	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' A feature code may be listed only once for each package and software load combination.
		CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() _
				{Fn(Fields.Package_GUID), _
				 Fn(Fields.Software_Load_GUID), _
				 Fn(Fields.Code_GUID)})

	End Sub

	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	Public ReadOnly Property VisibleToUser As Boolean
		Get
				' Hidden from users, unlike the SwitchFeature and SwitchFeatureDependency tables.
				Return False
		  End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Identifes the Package, the Feature, and the Software Load."
		End Get
	End Property

	End Class
End Namespace
