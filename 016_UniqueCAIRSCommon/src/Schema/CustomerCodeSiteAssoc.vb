' Defines the link table that pairs customer codes with sites, one row per pair. It implements
' IClsSiteAssociationSchema by naming CustomerCodeGUID as the record column and SiteGUID as the
' site column. Constraints keep GUID unique and forbid a repeated pair. Links cascade with their
' customer code, and the Site relation is created without rule arguments. A non-unique index
' covers SiteGUID, and field definitions are built lazily on first read of DBFields.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class CustomerCodeSiteAssoc
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

		''' <summary>
		''' Public, unlike the other schemas' Fields enums, and the member names are the column
		''' names.
		''' </summary>
		Public Enum Fields
			GUID
			CustomerCodeGUID
			SiteGUID
		End Enum

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
			GetMetaProperties.ActionClass.Add("BillingCustomerCode")
			GetMetaProperties.ActionClass.Add("BillingAccount")
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
			Get
				Return TblName
			End Get
		End Property

		Public ReadOnly Property RecordGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
			Get
				' Here the record is the customer code being associated, not this row's own GUID.
				Return CustomerCodeSiteAssoc.Fields.CustomerCodeGUID.ToString
			End Get
		End Property

		Public ReadOnly Property SiteGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
			Get
				Return CustomerCodeSiteAssoc.Fields.SiteGUID.ToString
			End Get
		End Property

		Private Function GetFields() As Utilities.DBFieldCollection
			' Initialize the field items 
			m_DbFields = New Utilities.DBFieldCollection

			m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
			' Both link columns carry relationships, so values are chosen from customer code and
			' site dropdowns.
			m_DbFields.Add(New Utilities.DBField(TableName, CustomerCodeSiteAssoc.Fields.CustomerCodeGUID.ToString, True, GetType(System.Guid), 0, _
				Utilities.DbFieldDefault.Required, BillingCustomerCode.GUIDRelationship, , , "Relates to the customer code"))

			m_DbFields.Add(New Utilities.DBField(TableName, CustomerCodeSiteAssoc.Fields.SiteGUID.ToString, True, GetType(Guid), 0, _
				Utilities.DbFieldDefault.Required, Site.GUIDRelationship, , , "Relates to the site"))

			Return m_DbFields
		End Function

		Private m_DbFields As Utilities.DBFieldCollection
		Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' For example, customer code C1 with site S1 may appear once, while C1 with S2 is a
            ' separate, allowed row.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID), Fn(Fields.SiteGUID))
        End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Cascade on both rules means deleting a customer code deletes its site links, and
			' changing its GUID rewrites them.
			BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Rule.Cascade, Rule.Cascade)
			Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID))
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' Not unique, because one site may be linked to many customer codes.
			Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SiteGUID))
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
		' Description: Property that returns the unique name of 
		'   the field.
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' Returns the enum text directly, so building constraints and keys does not touch
				' DBFields.
				Fn = WhichField.ToString
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Relates customer codes to sites."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

    End Class


End Namespace
