' Describes the table of Avaya registration records to the schema framework: its columns with
' their types, sizes and descriptions, a unique constraint on GUID, and foreign keys to
' AvayaSipUser, AvayaPhone and SetMain. Column names come from the Fields enum through Fn, so the
' field list, constraints, sync metadata and default property all use one spelling. DBFields
' builds the field collection on its first read and caches it in a Shared field for every
' instance. The constraint methods work on a DataSet passed in and refer to this table by
' TableName.
Imports System.Data
Imports Unique.Utilities
Imports Unique.Cairs.APIBase
Imports Unique.Utility

Namespace Schema
#Region "AvayaRegistration"
	Public Class AvayaRegistration
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements IClsChangedSchema

        ''' <summary>
        ''' A new metadata object is returned on every call, so a caller that changes it does not
        ''' affect later calls. The sync field names go through Fn, so they match the column names
        ''' GetFields creates.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim _Meta As New Unique.Meta.DBSchema.MetaSchemaProperties

            _Meta.ActionClass.Add("SetManagement")
            _Meta.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.RegistrationId))
            _Meta.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.AvayaUserGuid))

            Return _Meta
        End Function

		''' <summary>
		''' StandardSetGuid has no Fields member and no column in GetFields, and is reported here as
		''' a deleted field.
		''' </summary>
		Public Function GetChanges() As _
		 System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim l As New List(Of Utility.ChangeSchemaItem)
			l.Add(Utility.ChangeSchemaItem.DeletedField("StandardSetGuid",
			 New DateTime(2022, 8, 3)))
			Return l
		End Function

		ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		''' <summary>
		''' This builds the field list in full and returns it, and DBFields then stores it as
		''' the shared m_DbFields. Column names are the enum member names, so renaming a
		''' member renames the column. AvayaSipUser.GetChanges records such a rename for Handle.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim m_DbFields As New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
			' Only Handle (40) and the MAC, IP, Reg_Set_End, Product_ID_Release and Service_State
			' columns (128) pass a nonzero size. The other string columns pass 0.
			m_DbFields.Add(New DBField(TableName, Fields.RegistrationId.ToString, False, GetType(String), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "The registration ID in the Avaya.  It's a concantenation of user id, instance id and IP address, (some may not be available)"))
			' GUIDRelationship is called with no argument, so it points this column at
			' AvayaSipUser's GUID with Login_Name as its field list and no custom translated name.
			m_DbFields.Add(New DBField(TableName, Fields.AvayaUserGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Unique, AvayaSipUser.GUIDRelationship,
			 Nothing, DBField.SqlAggregateType.Count, "The GUID to the related AvayaUser."))
			m_DbFields.Add(New DBField(TableName, Fields.Handle.ToString, False, GetType(System.String), 40, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "The Registration handle of the SIP user, <number@domain>."))
			m_DbFields.Add(New DBField(TableName, Fields.MAC_Address.ToString, False, GetType(System.String), 128, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "MAC Address of the phone"))
			m_DbFields.Add(New DBField(TableName, Fields.IP_Address.ToString, False, GetType(System.String), 128, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			"IP address of the phone."))
			m_DbFields.Add(New DBField(TableName, Fields.Device_Model.ToString, False, GetType(System.String), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "The device model that the instance is registered to"))
			m_DbFields.Add(New DBField(TableName, Fields.Device_Type.ToString, False, GetType(System.String), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			"The device type that the instance is registered to"))
			m_DbFields.Add(New DBField(TableName, Fields.Device_Vendor.ToString, False, GetType(System.String), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "The device version that the instance is registered to"))
			m_DbFields.Add(New DBField(TableName, Fields.Primary_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "The primary name of the instance"))
			m_DbFields.Add(New DBField(TableName, Fields.Primary_Registration.ToString, False, GetType(System.Boolean), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "If true, the primary instance is registered"))
			m_DbFields.Add(New DBField(TableName, Fields.Secondary_Name.ToString, False, GetType(System.String), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "The secondary name of the instance"))
			' Besides GUID, this is the only column here that passes True as the third argument.
			' It is also the only one whose default is DbFieldDefault.False rather than
			' DbFieldDefault.Unique.
			m_DbFields.Add(New DBField(TableName, Fields.Secondary_Registration.ToString, True, GetType(System.Boolean), 0, DbFieldDefault.False, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "If true, the secondary instance is registered"))
			m_DbFields.Add(New DBField(TableName, Fields.AST.ToString, False, GetType(System.Boolean), 0, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "AST on or off"))
			m_DbFields.Add(New DBField(TableName, Fields.Reg_Set_End.ToString, False, GetType(System.String), 128, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "Reg set end point in switch (CM sync - Status Stat)."))
			m_DbFields.Add(New DBField(TableName, Fields.Product_ID_Release.ToString, False, GetType(System.String), 128, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "Product Release ID (CM sync - Status Stat."))
			m_DbFields.Add(New DBField(TableName, Fields.Service_State.ToString, False, GetType(System.String), 128, DbFieldDefault.Unique, Nothing, Nothing, DBField.SqlAggregateType.Count,
			 "Registration service_state (CM sync - Status Stat."))
			' SetMainGuid and AvayaPhoneGuid carry no relationship object, unlike AvayaUserGuid.
			' CreateForeignKeyConstraints still relates all three columns.
			m_DbFields.Add(New DBField(TableName, Fields.SetMainGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Unique, Nothing,
			 Nothing, DBField.SqlAggregateType.Count, "The GUID to the related SetMain record."))
			m_DbFields.Add(New DBField(TableName, Fields.AvayaPhoneGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Unique, Nothing,
			 Nothing, DBField.SqlAggregateType.Count, "The GUID to the related AvayaPhone record."))

			Return m_DbFields
		End Function

		''' <summary>
		''' The collection is built on the first read and kept in the Shared m_DbFields. Every
		''' AvayaRegistration instance therefore returns the same collection, and a change to it is
		''' seen through all of them.
		''' </summary>
		ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Private Shared m_DbFields As DBFieldCollection
		''' <summary>
		''' Member names are the column names. Switch__Name and the three Avaya_User__ members get
		''' no DBField from GetFields, so the default property has a column behind it only for the
		''' other members.
		''' </summary>
		Public Enum Fields
			GUID

			Switch__Name ' change this name at your peril
			Avaya_User__Login_Name
			Avaya_User__Last_Name
			Avaya_User__First_Name

			RegistrationId

			AvayaPhoneGuid

			AvayaUserGuid
			Handle
			MAC_Address
			IP_Address
			Device_Model
			Device_Type
			Device_Vendor
			Primary_Name
			Primary_Registration
			Secondary_Name
			Secondary_Registration
			AST
			Reg_Set_End
			Product_ID_Release
			Service_State
			SetMainGuid


		End Enum
		''' <summary>
		''' The table is read from dsNew by TableName, so it has to be in dsNew before this runs.
		''' Only GUID gets a unique constraint.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub
		''' <summary>
		''' Each reference column is linked to its parent table with System.Data.Rule.None for both
		''' delete and update. The AvayaUserGuid link goes through AvayaSipUser.RelateToGUID, which
		''' keys it to AvayaSipUser's GUID column.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			AvayaSipUser.RelateToGUID(dsNew, TableName, Fn(Fields.AvayaUserGuid), System.Data.Rule.None, System.Data.Rule.None)
			AvayaPhone.RelateToGUID(dsNew, TableName, Fn(Fields.AvayaPhoneGuid), System.Data.Rule.None, System.Data.Rule.None)
			SetMain.RelateToSetMainGuid(dsNew, TableName, Fn(Fields.SetMainGuid), System.Data.Rule.None, System.Data.Rule.None)
		End Sub
		''' <summary>
		''' Adds no indexes for this table.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub
		''' <summary>
		''' Looks a column up by the enum member's name in the cached collection. For example,
		''' Me(Fields.Handle) returns the DBField named Handle.
		''' </summary>
		Default ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Returns the Field name
		''' </summary>
		ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' Example: Fn(Fields.IP_Address) gives IP_Address, while Fn(Fields.IP_Address,
				' True) gives TableName, a dot, then IP_Address.
				Dim strName As String = WhichField.ToString
				If IncludeTableInName Then strName = TableName & "." & strName
				Return strName
			End Get
		End Property

		ReadOnly Property Description As String
			Get
				Return "Avaya registration records in Session Manager and/or status station (cm) data"
			End Get
		End Property

		ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
	End Class
#End Region
End Namespace
