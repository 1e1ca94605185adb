' Defines the SystemSettingFeature table, which tags a system setting by name with a feature name,
' a required value, a suggested value and a reason. GetMetaProperties locks four of those columns
' and records a relationship from Feature_Related_Setting to Setting_Name in SystemSettings.
' Column definitions are built once by DBFields and cached in m_DbFields. Fn derives names from
' the Fields member text without consulting that cache, so the metadata can be produced before any
' columns exist. CreateTableConstraints adds a unique GUID constraint to a table that must already
' be in the DataSet.
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class SystemSettingFeature
		Implements IClsDatabaseSchema
		Implements Unique.Utilities.IClsDataDefinition

        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret = New MetaSchemaProperties()

            ret.ActionClass.Add("SystemSettings")


            ' GUID and Suggested_Value_for_Feature get no entry here, so they are the columns left
            ' without a CanEditFields setting.
            ret.CanEditFields(Fields.Feature_Related_Setting.ToString) = False
            ret.CanEditFields(Fields.Feature_Name.ToString) = False
            ret.CanEditFields(Fields.Required_Value_for_Feature.ToString) = False
            ret.CanEditFields(Fields.Reason_Included_for_Feature.ToString) = False

            ' The relationship matches on the setting's name text rather than a GUID and exists
            ' only in the returned metadata. CreateForeignKeyConstraints adds no DataSet relation
            ' for it.
            ret.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(SystemSettingFeature.TblName, Me.Fn(SystemSettingFeature.Fields.Feature_Related_Setting), "SystemSettings", SystemSettings.Fields.Setting_Name.ToString))

            Return ret
        End Function
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return SystemSettingFeature.TblName
            End Get
        End Property
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' A new collection is assigned on every call, so repeated direct calls discard earlier
            ' definitions; DBFields calls this only while the cache is empty.
            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SystemSettingFeature.Fields.GUID.ToString(), True, GetType(System.Guid), 0))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SystemSettingFeature.Fields.Feature_Related_Setting.ToString(), True, GetType(String), 128, Unique.Utilities.DbFieldDefault.SystemDefined, , , , String.Format("Reference to the setting name, from the {0} table.", SystemSettings.TblName)))

            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SystemSettingFeature.Fields.Feature_Name.ToString(), True, GetType(String), 255, Unique.Utilities.DbFieldDefault.SystemDefined, , , , "A tag or identifier that categorizes system settings.  A system setting can have as many tags as desired."))
            ' The required and suggested value columns are built with identical arguments; only
            ' their descriptions distinguish a value the feature depends on from one that is
            ' merely recommended.
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SystemSettingFeature.Fields.Required_Value_for_Feature.ToString(), False, GetType(String), 0, Unique.Utilities.DbFieldDefault.SystemDefined, , , , "The required value of this setting as it relates to the associated tag.  The related feature either will not work, will be disabled, or will not work correctly, if the setting value does not match."))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SystemSettingFeature.Fields.Suggested_Value_for_Feature.ToString(), False, GetType(String), 0, Unique.Utilities.DbFieldDefault.SystemDefined, , , , "The suggested value of this setting as it relates to the associated tag.  Setting this value is not required for the feature to work, but is recommended."))
            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, SystemSettingFeature.Fields.Reason_Included_for_Feature.ToString(), False, GetType(String), 0, Unique.Utilities.DbFieldDefault.SystemDefined, , , , "An explanation of why the setting is associated with this tag."))


            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' The first access builds the definitions, and every later access returns that
                ' same instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Expects the DataSet to already hold a table named TableName. The GUID column is
			' named without the table prefix to match DataTable column naming.
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(SystemSettingFeature.Fields.GUID, IncludeTableInName:=False)})

		End Sub
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SystemSettingFeature.Fields) As Unique.Utilities.DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As SystemSettingFeature.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' Built from the Fields member text rather than the field's PermName, so this
				' never forces the column cache to load. For example, with IncludeTableInName True
				' the result is TableName, a dot, then the member text.
				Fn = WhichField.ToString
				If IncludeTableInName Then
					Fn = Me.TableName & "." & Fn
				End If
			End Get
		End Property
        ''' <summary>
        ''' This text is the same as ServiceManagerFeature's Description.
        ''' </summary>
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
