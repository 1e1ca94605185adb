' Defines a link table that ties organizations to TCO groups. Each row pairs an OrgGUID with a
' TCOGUID and has its own GUID. GetFields builds the column list on the first DBFields access, and
' the list is then cached. The indexer, Fn and SQLJoin all take column names from the Fields enum
' names. Each Create method finds the table in the supplied DataSet by TableName and adds unique
' constraints, cascading foreign keys to the organization and TCO tables, or an index. The two
' association interfaces show the same table from either side, and each names the opposite GUID as
' its record column.
Option Strict On
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data
Imports Unique.CUtil
Imports Unique.Utilities.CAIRSUtil
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.APIBase
Imports Unique.Meta
Namespace Schema
	''' <summary>
	''' This table creates an association between tco group and organizations.
	''' </summary>
	''' <remarks></remarks>
	Partial Public Class OrgTCOAssoc
		Implements IClsDatabaseSchema
		Implements Unique.Utilities.IClsDataDefinition
		Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema
		Implements Unique.CAIRS.Common.Schema.Interfaces.IClsTCOAssociationSchema

		''' <summary>
		''' Member names double as column names through ToString, so renaming a member renames its
		''' column. GUID is 0 and the data columns count up from 1001, which gives OrgGUID 1001 and
		''' TCOGUID 1002.
		''' </summary>
		Public Enum Fields
			GUID
			OrgGUID = 1001
			TCOGUID
		End Enum
		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim result As New DBSchema.MetaSchemaProperties()
			result.ActionClass.Add("Organization")
			result.ActionClass.Add("TCOMain")
			Return result
		End Function


		''' <summary>
		''' One property answers the table-name member of all three interfaces, so the data
		''' definition and both association views always name the same table.
		''' </summary>
		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.TableName, Unique.CAIRS.Common.Schema.Interfaces.IClsTCOAssociationSchema.TableName
			Get
				Return TblName
			End Get
		End Property

		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		''' <summary>
		''' Uses the enum name directly. For example, Fn(Fields.TCOGUID, True) gives TableName
		''' followed by ".TCOGUID", and the default False gives just "TCOGUID".
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim fname As String = WhichField.ToString
				If IncludeTableInName = True Then
					Return TableName & "." & fname
				Else
					Return fname
				End If
			End Get
		End Property
		''' <summary>
		''' Operator and Value are appended exactly as given, with no added spaces or quoting. So
		''' SQLJoin(Fields.OrgGUID, " = ", "o.GUID") gives the qualified OrgGUID name followed by "
		''' = o.GUID".
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function
		''' <summary>
		''' Sets m_DbFields itself as well as returning it, and starts a fresh collection on every
		''' call, so any call outside the check in DBFields replaces the cached collection.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			With m_DbFields
				.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
				.Add(New DBField(TableName, Fields.OrgGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Null, OrgData.GUIDRelationship(Nothing), , , "Organization of record."))
				.Add(New DBField(TableName, Fields.TCOGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Null, Schema.TCOMain.GUIDRelationship("TCO"), , , "Telephone Control Officer Group(s) that is/are responsible for this organization."))
			End With
			Return m_DbFields
		End Function
		Private m_DbFields As DBFieldCollection

		Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Both rules are Rule.Cascade, so link rows follow an organization or TCO group row
			' when it is deleted or its GUID changes.
			OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrgGUID), Rule.Cascade, Rule.Cascade)
			Schema.TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGUID), Rule.Cascade, Rule.Cascade)
		End Sub

		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
			' The pair constraint stops an organization from being linked to the same TCO group
			' twice. One organization can still have several groups, and one group several
			' organizations.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.OrgGUID), Fn(Fields.TCOGUID)})
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TCOGUID)})
		End Sub

		Public ReadOnly Property OrganizationGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.OrganizationGuidFieldName
			Get
				Return Fn(Fields.OrgGUID)
			End Get
		End Property

		Public ReadOnly Property TCOGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsTCOAssociationSchema.TCOGuidFieldName
			Get
				Return Fn(Fields.TCOGUID)
			End Get
		End Property
		''' <summary>
		''' Through the organization interface the record column is the other side of the link, the TCO group.
		''' </summary>
		Public ReadOnly Property RecordGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.RecordGuidFieldName
			Get
				Return Fn(Fields.TCOGUID)
			End Get
		End Property

		''' <summary>
		''' Through the TCO interface the record column is the organization.
		''' </summary>
		Private ReadOnly Property TCORecordGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsTCOAssociationSchema.RecordGuidFieldName
			Get
				' This property is private, so callers reach it only through
				' IClsTCOAssociationSchema. Code that holds the class itself sees
				' RecordGuidFieldName, which returns the TCO column instead.
				Return Fn(Fields.OrgGUID)
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Provides information regarding the Organizations tied to TCO Groups"
			End Get
		End Property

	End Class
End Namespace
