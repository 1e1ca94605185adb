' Defines the ServiceManagerFeature table, which pairs a service action name with a feature name,
' an enable flag and a process note. GetMetaProperties locks the four data columns against editing
' and records a relationship from Feature_Related_Service to Service_Action_Name in
' ServiceManagerConfiguration. DBFields builds the column list once and caches it in m_DbFields.
' Fn builds names from the Fields member text alone, so it never touches that cache.
' CreateTableConstraints puts a unique constraint on GUID in a table that must already be in the
' DataSet.
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class ServiceManagerFeature
		Implements IClsDatabaseSchema
		Implements Unique.Utilities.IClsDataDefinition

		Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim ret = New MetaSchemaProperties()

			ret.ActionClass.Add("SystemSettings")


			' GUID has no entry here, so these four data columns are the only ones marked as not
			' editable.
			ret.CanEditFields(Fields.Feature_Related_Service.ToString()) = False
			ret.CanEditFields(Fields.Feature_Name.ToString()) = False
			ret.CanEditFields(Fields.Enable_for_Feature.ToString()) = False
			ret.CanEditFields(Fields.Feature_Process_Note.ToString()) = False

			' The link is made on the text column Service_Action_Name, not on a GUID, and lives
			' only in this metadata; CreateForeignKeyConstraints adds no matching relation to the
			' DataSet. Fn is safe to call here because it does not build the column cache.
			ret.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(ServiceManagerFeature.TblName, Me.Fn(ServiceManagerFeature.Fields.Feature_Related_Service), "ServiceManagerConfiguration", ServiceManagerConfiguration.Fields.Service_Action_Name.ToString))

			Return ret
		End Function
		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return ServiceManagerFeature.TblName
			End Get
		End Property

		Private Function GetFields() As Unique.Utilities.DBFieldCollection
			m_DbFields = New Unique.Utilities.DBFieldCollection

			m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, ServiceManagerFeature.Fields.GUID.ToString(), True, GetType(System.Guid), 0))
			m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, ServiceManagerFeature.Fields.Feature_Related_Service.ToString(), True, GetType(String), 128, Unique.Utilities.DbFieldDefault.SystemDefined, , , , String.Format("Reference to the CES Service Action Name, from the {0} table.", ServiceManagerConfiguration.TblName)))

			m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, ServiceManagerFeature.Fields.Feature_Name.ToString(), True, GetType(String), 255, Unique.Utilities.DbFieldDefault.SystemDefined, , , , "A tag or identifier that categorizes system settings.  A system setting can have as many tags as desired."))
			m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, ServiceManagerFeature.Fields.Enable_for_Feature.ToString(), True, GetType(Boolean), 0, Unique.Utilities.DbFieldDefault.SystemDefined, , , , "The expected value of this setting as it relates to the associated tag."))
			' This is the only column in the list that receives False as the third constructor
			' argument; every other column passes True.
			m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, ServiceManagerFeature.Fields.Feature_Process_Note.ToString(), False, GetType(String), 0, Unique.Utilities.DbFieldDefault.SystemDefined, , , , "An explanation of why the setting is associated with this tag."))


			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				' Lazy cache: GetFields runs only while m_DbFields is Nothing, and later reads
				' return the same collection.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Fails to find its table unless dsNew already contains one named TableName. The bare
			' column name is used because DataTable columns are not table-qualified.
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(ServiceManagerFeature.Fields.GUID, IncludeTableInName:=False)})

		End Sub
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As ServiceManagerFeature.Fields) As Unique.Utilities.DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As ServiceManagerFeature.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' Takes the Fields member name directly instead of the stored field's PermName.
				' The result is that member's text, optionally prefixed with TableName and a dot.
				Fn = WhichField.ToString
				If IncludeTableInName Then
					Fn = Me.TableName & "." & Fn
				End If
			End Get
		End Property
		Public ReadOnly Property Description() As String
			Get
				Return "Relates system settings to system features."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
	End Class

End Namespace
