' Defines the schema of a table that records a sync error for a SystemDataChange row, with when it
' happened, whether it stopped the sync and which ServiceExceptionLog entry holds the details.
' Columns are built lazily through DBFields and cached in m_DbFields, with Fn mapping Fields
' members to column names. The link to SystemDataChange is a real cascading foreign key, while the
' link to ServiceExceptionLog exists only as metadata, so log rows can be deleted and leave this
' GUID behind.
Imports Unique.CAFE
Imports Unique.CUtil
Imports Unique.Meta.CutilCompare
Imports Unique.SQLCommon.SQLSelect
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Cairs.API



Namespace Schema

	''' <summary>SystemDataChangeSyncError schema class</summary>
	Partial Public Class SystemDataChangeSyncError
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition


#Region "Metadata Properties"
		''' <summary>
		''' Declares the ServiceExceptionLog link as a custom relationship in metadata instead of a
		''' DataSet foreign key, and uses Error_Date_and_Time as the column shown to identify a row.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim oRet As New MetaSchemaProperties
			oRet.IsSystemTable = True
			oRet.ActionClass.Add("SystemMetadataMain")
			oRet.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.ServiceExceptionLogGUID), "ServiceExceptionLog", ServiceExceptionLog.Fields.GUID.ToString))
			oRet.PrimaryDisplayFieldList.Add(Fn(Fields.Error_Date_and_Time))
			Return oRet
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

#End Region

#Region "Field Properties"
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, 0))
			'--Guid to associate with the SystemDataChange Record--
			m_DbFields.Add(New DBField(TableName, Fields.SystemDataChangeGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.AppHardCoded))
			'--Standard Fields--
			m_DbFields.Add(New DBField(TableName, Fields.Error_Date_and_Time.ToString, True, GetType(System.DateTime), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "The date and time of the error."))
			' Boolean: True when the failure stopped the sync process.
			m_DbFields.Add(New DBField(TableName, Fields.Is_Critical_Failure.ToString, True, GetType(System.Boolean), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Indicates whether or not the failure stopped the sync process."))
			m_DbFields.Add(New DBField(TableName, Fields.ServiceExceptionLogGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "The related service exception log record.  This record could be deleted at a later date, but this GUID will remain in place and the error details will be unavailable."))

			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
#End Region

#Region "Foreign Key Relationships, Unique Constraints, and Indexes"
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SystemDataChangeGUID)})	'System data sync error should only have 1 error
		End Sub
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			Dim sysdatachangefield As String = Fn(Fields.SystemDataChangeGUID)
			' Cascade on both rules: deleting a SystemDataChange row deletes its error row, and
			' changing its GUID updates the link here.
			SystemDataChange.RelateToGUID(dsNew, TableName, sysdatachangefield, Rule.Cascade, Rule.Cascade)
		End Sub
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' Non-unique indexes, since several error rows may share a log entry or a timestamp.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.ServiceExceptionLogGUID)})
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Error_Date_and_Time)})
		End Sub
#End Region

#Region "Column Helper Properties"
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim fldnm As String = WhichField.ToString
				If IncludeTableInName Then
					Return TableName & "." & fldnm
				End If
				Return fldnm
			End Get
		End Property
		Public ReadOnly Property Description As String
			Get
				Return "Keeps track of errors that occur during a sync."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
#End Region

		''' <summary>
		''' Enum order differs from the order the columns are added in GetFields; this does not
		''' matter because only member names are used, through ToString.
		''' </summary>
		Public Enum Fields
		    ServiceExceptionLogGUID
		    Error_Date_and_Time
		    GUID
		    SystemDataChangeGUID
		    Is_Critical_Failure
		End Enum
	End Class
End Namespace
