' Defines the global-search views nested in Schema.View: one over organizations, one over
' connections, and the meta-properties part of a search set. Each view class builds its column
' list from table-definition objects on first use and caches it in a private field. Most columns
' are renamed to the string form of the class's own Fields enum, so one enum name serves as view
' column name, Fn result and ViewFieldItem lookup key. CreateViewSelectQueryText builds the view
' body by appending, in order, the SELECT clause generated from ViewFields, the FROM keyword, and
' the joins that bring in the related tables.
Option Explicit On
Option Infer Off

Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch

Namespace Schema
	Partial Public Class View

		''' <summary>
		''' GlobalSearchOrganization
		''' </summary>
		''' <remarks></remarks>
		Public Class GlobalSearchOrganization
			Implements IClsDatabaseView

			''' <summary>
			''' View name returned by ViewName and used by Fn to qualify column names when asked.
			''' </summary>
			Const ViewNameShared As String = "GlobalSearchOrganization"

#Region " -- DDL --"

			''' <summary>
			''' Cache for GetFields, filled on the first ViewFields or ViewFieldItem read; each
			''' instance builds its own copy.
			''' </summary>
			Private m_DbFields As DBFieldCollection

			''' <summary>
			''' Each member's ToString is the name the column gets in the view, so renaming a member
			''' renames the view column and changes the key ViewFieldItem looks up.
			''' </summary>
			Public Enum Fields

				GUID
				SolrCategory
				TCOGuid
				CommandingOfficerGUID
				ResourceManagerGUID
				PrimarySearchField_Organization_Name
				SecondarySearchField_Abbreviation
				SecondarySearchField_Organization_Path
				SecondarySearchField_Code
				SecondarySearchField_Org_Misc_1
				SecondarySearchField_Org_Misc_2
				SecondarySearchField_Org_Misc_3
				SecondarySearchField_Org_Misc_4
				SecondarySearchField_Org_Misc_5
				SecondarySearchField_Telephone_Control_Officer_Group
				SecondarySearchField_Commanding_Officer
				SecondarySearchField_Resource_Manager

			End Enum

			''' <summary>
			''' The Add calls follow the Fields enum order one to one. A new enum member needs a
			''' matching Add here, or ViewFieldItem will have no column under that name. GUID,
			''' CommandingOfficerGUID and ResourceManagerGUID are added without a second name, so
			''' their lookup by enum name depends on the source column already carrying that name.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				' Return a Field Collection for this View
				Dim SO As New OrgData
				Dim TCO As New TCOMain
				Dim CO As New CommandingOfficer
				Dim RM As New ResourceManagerMain
				Dim fieldList As New DBFieldCollection
				With fieldList
					.Add(SO(OrgData.Fields.GUID))
					' The category key is wrapped in single quotes to form a SQL string literal,
					' so every row of the view carries the same constant Organization category in
					' SolrCategory.
					.Add(DBField.CreateStringExpressionDBField($"'{SearchCategoryDefinition.FnCategoryKey(SearchCategoryDefinition.CategoryKey.Organization)}'", Fn(Fields.SolrCategory)))
					' The TCO GUID comes from the TCO table reached through the association join,
					' not from the organization row.
					.Add(TCO(TCOMain.Fields.GUID), Fn(Fields.TCOGuid))
					.Add(SO(OrgData.Fields.CommandingOfficerGUID))
					.Add(SO(OrgData.Fields.ResourceManagerGUID))
					.Add(SO(OrgData.Fields.Organization_Name), Fn(Fields.PrimarySearchField_Organization_Name))
					.Add(SO(OrgData.Fields.Abbreviation), Fn(Fields.SecondarySearchField_Abbreviation))
					.Add(SO(OrgData.Fields.Organization_Path), Fn(Fields.SecondarySearchField_Organization_Path))
					.Add(SO(OrgData.Fields.Code), Fn(Fields.SecondarySearchField_Code))
					.Add(SO(OrgData.Fields.Org_Misc_1), Fn(Fields.SecondarySearchField_Org_Misc_1))
					.Add(SO(OrgData.Fields.Org_Misc_2), Fn(Fields.SecondarySearchField_Org_Misc_2))
					.Add(SO(OrgData.Fields.Org_Misc_3), Fn(Fields.SecondarySearchField_Org_Misc_3))
					.Add(SO(OrgData.Fields.Org_Misc_4), Fn(Fields.SecondarySearchField_Org_Misc_4))
					.Add(SO(OrgData.Fields.Org_Misc_5), Fn(Fields.SecondarySearchField_Org_Misc_5))
					.Add(TCO(TCOMain.Fields.Telephone_Control_Officer_Group), Fn(Fields.SecondarySearchField_Telephone_Control_Officer_Group))
					.Add(CO(CommandingOfficer.Fields.Commanding_Officer), Fn(Fields.SecondarySearchField_Commanding_Officer))
					.Add(RM(ResourceManagerMain.Fields.Resource_Manager), Fn(Fields.SecondarySearchField_Resource_Manager))
				End With
				Return fieldList
			End Function

#End Region

#Region " -- DDL Access --"

			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get

					' Builds the collection once; later reads return the same cached object.
					If (m_DbFields Is Nothing) Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields

				End Get

			End Property

			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get

					' Reading ViewFields here fills the cache if it is still empty, so this lookup
					' works without an earlier ViewFields call.
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields.Item(whichField.ToString())

				End Get

			End Property

			Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get

					Return ViewNameShared

				End Get

			End Property

			''' <summary>
			''' Builds the view body with fresh table-definition objects on every read; only
			''' ViewFields is cached.
			''' </summary>
			Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

				Get
					Dim SO As New OrgData
					Dim TCO As New TCOMain
					Dim TCOAssoc As New OrgTCOAssoc
					Dim CO As New CommandingOfficer
					Dim RM As New ResourceManagerMain
					Dim sql As New Text.StringBuilder(1024)
					sql.Append(Schema.View.CreateSelectClause(ViewFields, databaseType))
					sql.Append(Schema.View.FROM)
					Dim LF As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(sql)

					' Left outer joins keep every organization row even when it has no TCO
					' association, commanding officer or resource manager; those columns are then
					' null. The TCO table is reached in two steps: organization GUID to the
					' association's OrgGUID, then the association's TCOGUID to the TCO GUID. An
					' organization with two TCO associations therefore appears in two rows sharing
					' one GUID.
					LF.AddLeftOuterJoin(SO.TableName, SO.Fn(OrgData.Fields.GUID), TCOAssoc.TableName, TCOAssoc.Fn(OrgTCOAssoc.Fields.OrgGUID), True)
					LF.AddLeftOuterJoin(TCOAssoc.TableName, TCOAssoc.Fn(OrgTCOAssoc.Fields.TCOGUID), TCO.TableName, TCO.Fn(TCOMain.Fields.GUID), False)
					' The commanding officer and resource manager joins key off GUID columns on
					' the organization row itself, so each adds at most one match per row if the
					' joined GUIDs are unique.
					LF.AddLeftOuterJoin(SO.TableName, SO.Fn(OrgData.Fields.CommandingOfficerGUID), CO.TableName, CO.Fn(CommandingOfficer.Fields.GUID), False)
					LF.AddLeftOuterJoin(SO.TableName, SO.Fn(OrgData.Fields.ResourceManagerGUID), RM.TableName, RM.Fn(ResourceManagerMain.Fields.GUID), False)
					Return sql.ToString()

				End Get

			End Property

			''' <summary>
			''' Example: Fn(Fields.SecondarySearchField_Code) returns "SecondarySearchField_Code".
			''' With includeViewName set, the name is combined with "GlobalSearchOrganization" in
			''' whatever form ADOMod.SQLCombineTableAndFieldName produces.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If (includeViewName) Then
						Return ADOMod.SQLCombineTableAndFieldName(ViewNameShared, whichField.ToString)
					Else
						Return whichField.ToString
					End If
				End Get

			End Property

#End Region

		End Class

		''' <summary>
		''' GlobalSearchConnection
		''' </summary>
		''' <remarks></remarks>
		Public Class GlobalSearchConnection
			Implements IClsDatabaseView

			''' <summary>
			''' View name returned by ViewName and used by Fn when a qualified column name is
			''' requested.
			''' </summary>
			Const ViewNameShared As String = "GlobalSearchConnection"

			''' <summary>
			''' Cache for GetFields, filled lazily by ViewFields or ViewFieldItem.
			''' </summary>
			Private m_DbFields As DBFieldCollection

			Public Sub New()
			End Sub

#Region " -- DDL --"
			''' <summary>
			''' Tags the view with the "GlobalSearch" action class in its meta properties; a new
			''' object is built on each call.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaProp As New Meta.DBSchema.MetaSchemaProperties
				metaProp.ActionClass.Add("GlobalSearch")
				Return metaProp
			End Function

			''' <summary>
			''' Columns come from the connection group table, except the last two, which come from
			''' the site and connection type tables joined in CreateViewSelectQueryText. The Add
			''' calls follow the Fields enum order. GUID, SiteGUID and ConnectionTypeGUID keep their
			''' source names, so ViewFieldItem finds them only if those names equal the enum names.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				' Return a Field Collection for this View
				Dim CG As New ConnectionGroup
				Dim SV As New Site
				Dim CT As New ConnectionType
				Dim fieldList As New DBFieldCollection
				With fieldList
					.Add(CG(ConnectionGroup.Fields.GUID))
					' The quoted literal puts the Connection category key into every row's
					' SolrCategory column.
					.Add(DBField.CreateStringExpressionDBField($"'{SearchCategoryDefinition.FnCategoryKey(SearchCategoryDefinition.CategoryKey.Connection)}'", Fn(Fields.SolrCategory)))
					.Add(CG(ConnectionGroup.Fields.SiteGUID))
					.Add(CG(ConnectionGroup.Fields.ConnectionTypeGUID))
					.Add(CG(ConnectionGroup.Fields.Connection_Name), Fn(Fields.PrimarySearchField_Connection_Name))
					.Add(CG(ConnectionGroup.Fields.Connection_Definition), Fn(Fields.SecondarySearchField_Connection_Definition))
					.Add(CG(ConnectionGroup.Fields.Path_Definition), Fn(Fields.SecondarySearchField_Path_Definition))
					.Add(CG(ConnectionGroup.Fields.Bandwidth), Fn(Fields.SecondarySearchField_Bandwidth))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_1), Fn(Fields.SecondarySearchField_Connection_Misc_1))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_2), Fn(Fields.SecondarySearchField_Connection_Misc_2))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_3), Fn(Fields.SecondarySearchField_Connection_Misc_3))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_4), Fn(Fields.SecondarySearchField_Connection_Misc_4))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_5), Fn(Fields.SecondarySearchField_Connection_Misc_5))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_6), Fn(Fields.SecondarySearchField_Connection_Misc_6))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_7), Fn(Fields.SecondarySearchField_Connection_Misc_7))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_8), Fn(Fields.SecondarySearchField_Connection_Misc_8))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_9), Fn(Fields.SecondarySearchField_Connection_Misc_9))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_10), Fn(Fields.SecondarySearchField_Connection_Misc_10))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_11), Fn(Fields.SecondarySearchField_Connection_Misc_11))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_12), Fn(Fields.SecondarySearchField_Connection_Misc_12))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_13), Fn(Fields.SecondarySearchField_Connection_Misc_13))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_14), Fn(Fields.SecondarySearchField_Connection_Misc_14))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_15), Fn(Fields.SecondarySearchField_Connection_Misc_15))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_16), Fn(Fields.SecondarySearchField_Connection_Misc_16))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_17), Fn(Fields.SecondarySearchField_Connection_Misc_17))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_18), Fn(Fields.SecondarySearchField_Connection_Misc_18))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_19), Fn(Fields.SecondarySearchField_Connection_Misc_19))
					.Add(CG(ConnectionGroup.Fields.Connection_Misc_20), Fn(Fields.SecondarySearchField_Connection_Misc_20))
					' Site and Connection_Type are readable only because the matching tables are
					' joined in the view query.
					.Add(SV(Site.Fields.Site), Fn(Fields.SecondarySearchField_Site))
					.Add(CT(ConnectionType.Fields.Connection_Type), Fn(Fields.SecondarySearchField_Connection_Type))
				End With
				Return fieldList
			End Function

#End Region

#Region " -- DDL Access --"

			Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get

					' Builds the collection once per instance; later reads return the cached
					' object.
					If (m_DbFields Is Nothing) Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields

				End Get

			End Property

			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get

					' Reading ViewFields fills the cache first if it is empty, so the name lookup
					' always has a collection to search.
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields.Item(whichField.ToString())

				End Get

			End Property

			Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get

					Return ViewNameShared

				End Get

			End Property

			Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim CG As New ConnectionGroup
					Dim SV As New Site
					Dim CT As New ConnectionType
					Dim sql As New Text.StringBuilder(1024)
					sql.Append(Schema.View.CreateSelectClause(ViewFields, databaseType))
					sql.Append(Schema.View.FROM)
					' Inner joins drop any connection group whose SiteGUID or ConnectionTypeGUID
					' has no match in the site or connection type table. This differs from the
					' organization view, which uses outer joins. Connection groups that lack
					' either link never reach search.
					sql.Append(ADOMod.SQLInnerJoin(CG.TableName, CG.Fn(ConnectionGroup.Fields.SiteGUID), SV.TableName, SV.Fn(Site.Fields.GUID), True))
					sql.Append(ADOMod.SQLInnerJoin(CG.TableName, CG.Fn(ConnectionGroup.Fields.ConnectionTypeGUID), CT.TableName, CT.Fn(ConnectionType.Fields.GUID), False))
					Return sql.ToString()

				End Get

			End Property

			''' <summary>
			''' Returns the bare enum name by default. With includeViewName, it returns the name
			''' combined with "GlobalSearchConnection" through ADOMod.SQLCombineTableAndFieldName.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If (includeViewName) Then
						Return ADOMod.SQLCombineTableAndFieldName(ViewNameShared, whichField.ToString)
					Else
						Return whichField.ToString
					End If
				End Get

			End Property

#End Region

#Region "Enumeration"

			''' <summary>
			''' Member names are the view's column names and the keys ViewFieldItem searches by, so
			''' they must stay in step with the names given in GetFields.
			''' </summary>
			Public Enum Fields


				GUID

				SolrCategory

				SiteGUID

				ConnectionTypeGUID

				PrimarySearchField_Connection_Name

				SecondarySearchField_Connection_Definition

				SecondarySearchField_Path_Definition

				SecondarySearchField_Bandwidth

				SecondarySearchField_Connection_Misc_1

				SecondarySearchField_Connection_Misc_2

				SecondarySearchField_Connection_Misc_3

				SecondarySearchField_Connection_Misc_4

				SecondarySearchField_Connection_Misc_5

				SecondarySearchField_Connection_Misc_6

				SecondarySearchField_Connection_Misc_7

				SecondarySearchField_Connection_Misc_8

				SecondarySearchField_Connection_Misc_9

				SecondarySearchField_Connection_Misc_10

				SecondarySearchField_Connection_Misc_11

				SecondarySearchField_Connection_Misc_12

				SecondarySearchField_Connection_Misc_13

				SecondarySearchField_Connection_Misc_14

				SecondarySearchField_Connection_Misc_15

				SecondarySearchField_Connection_Misc_16

				SecondarySearchField_Connection_Misc_17

				SecondarySearchField_Connection_Misc_18

				SecondarySearchField_Connection_Misc_19

				SecondarySearchField_Connection_Misc_20

				SecondarySearchField_Site

				SecondarySearchField_Connection_Type

			End Enum

#End Region

		End Class

		''' <summary>
		''' GlobalSearchSet
		''' </summary>
		''' <remarks></remarks>
		Partial Public Class GlobalSearchSet
			Implements IClsDatabaseView

			Public Sub New()
			End Sub

#Region " -- DDL --"

			''' <summary>
			''' Gives the set the same "GlobalSearch" action class tag that the connection view
			''' returns, building a new properties object on each call.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim metaProp As New Meta.DBSchema.MetaSchemaProperties
				metaProp.ActionClass.Add("GlobalSearch")
				Return metaProp
			End Function

#End Region

		End Class

	End Class


End Namespace
