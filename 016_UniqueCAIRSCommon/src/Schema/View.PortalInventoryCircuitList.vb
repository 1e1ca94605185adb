' Defines the portal circuit list view: circuits joined to their billed assignment, customer code,
' billing account, site, circuit type and organization, and to cross connects reached through
' segments and assignments. GetFields picks columns from each source under AdditionalFields names,
' takes two cross connect columns by position, and finally passes the circuit table's fields to
' TransferMissingFieldsToCollection. CreateViewSelectQueryText selects those fields, adds the
' joins in dependency order and keeps only billed assignments whose Item_Type is 1. Circuit
' columns are reached through Fn and ViewFieldItem, added ones through AdditionalViewFieldItem and
' FnAdditional, all reading the collection cached in m_DbFields.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.Utility
Imports Unique.Utilities.Utility.EnumerationMod
Imports Unique.Meta.DBSchema

Namespace Schema

	Partial Public Class View

		Partial Public Class PortalInventoryCircuitList
			Implements IClsDatabaseView
			Implements IClsDataDefinition
			Implements IClsPrimaryRecord

			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim retProperties As New MetaSchemaProperties
				retProperties.ActionClass.Add("Subscribers")
				Return retProperties
			End Function

			''' <summary>
			''' The four billing joins go through DAOSqlJoin. The remaining joins are text from
			''' SQLInnerJoin and SQLLeftOuterJoin appended after them, so the billing tables come
			''' first in the FROM clause.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim primeSchema As New QuerySchema

					'Build Query
					Dim sInsert As New StringBuilder(1500)
					sInsert.Append(CreateSelectClause(Me.ViewFields, databaseType))
					sInsert.Append(FROM)

					Dim newJoin As New DAOSqlJoin(sInsert)
					' The circuit is matched to its billed assignment by its name text; only this
					' first DAOSqlJoin call passes True.
					newJoin.AddLeftOuterJoin(primeSchema.Circuit.TableName, primeSchema.Circuit.Fn(Circuit.Fields.Circuit_Name), primeSchema.BilledAssignment.TableName, primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name), True)
					newJoin.AddLeftOuterJoin(primeSchema.BilledAssignment.TableName, primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.GUID), primeSchema.Assoc.TableName, primeSchema.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID), False)
					newJoin.AddLeftOuterJoin(primeSchema.Assoc.TableName, primeSchema.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID), primeSchema.CustomerCode.TableName, primeSchema.CustomerCode.Fn(BillingCustomerCode.Fields.GUID), False)
					newJoin.AddLeftOuterJoin(primeSchema.BilledAssignment.TableName, primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.GUID), primeSchema.BilledAssignmentAccounts.TableName, primeSchema.BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), False)
					' These two are inner joins, so a circuit with no matching site or circuit
					' type row is left out of the view.
					sInsert.Append(SQLInnerJoin(primeSchema.Circuit.TableName, primeSchema.Circuit.Fn(Circuit.Fields.SiteGUID), primeSchema.Site.TableName, primeSchema.Site.Fn(Site.Fields.GUID)))
					sInsert.Append(SQLInnerJoin(primeSchema.Circuit.TableName, primeSchema.Circuit.Fn(Circuit.Fields.CircuitTypeGUID), primeSchema.CircuitType.TableName, primeSchema.CircuitType.Fn(CircuitType.Fields.GUID)))
					sInsert.Append(SQLLeftOuterJoin(primeSchema.Circuit.TableName, primeSchema.Circuit.Fn(Circuit.Fields.OrganizationGUID), primeSchema.OrgData.TableName, primeSchema.OrgData.Fn(OrgData.Fields.GUID)))
					' Segment, assignment, cross connect, building and first path form a chain in
					' which each ON clause uses a table joined just before it, so this order must
					' be kept. A circuit with several segments, assignments or cross connects
					' produces one row per path through the chain.
					sInsert.Append(SQLLeftOuterJoin(primeSchema.Circuit.TableName, primeSchema.Circuit.Fn(Circuit.Fields.GUID), primeSchema.Segment.TableName, primeSchema.Segment.Fn(Segment.Fields.CircuitGUID)))
					sInsert.Append(SQLLeftOuterJoin(primeSchema.Segment.TableName, primeSchema.Segment.Fn(Segment.Fields.GUID), primeSchema.Assign.TableName, primeSchema.Assign.Fn(Assignment.Fields.SegmentGUID)))
					sInsert.Append(SQLLeftOuterJoin(primeSchema.Assign.TableName, primeSchema.Assign.Fn(Assignment.Fields.GUID), primeSchema.CrossMain.TableName, primeSchema.CrossMain.Fn(CrossConnect.Fields.AssignmentGUID)))
					sInsert.Append(SQLLeftOuterJoin(primeSchema.CrossMain.TableName, primeSchema.CrossMain.Fn(CrossConnect.Fields.BuildingGUID), primeSchema.Building.TableName, primeSchema.Building.Fn(Building.Fields.GUID)))
					sInsert.Append(SQLLeftOuterJoin(primeSchema.CrossMain.TableName, primeSchema.CrossMain.Fn(CrossConnect.Fields.GUID), primeSchema.FirstPath.ViewName, primeSchema.FirstPath.Fn(ConnectivityFirstPath.Fields.GUID)))

					' The Item_Type test in WHERE drops circuits with no billed assignment, as
					' well as those whose assignment type is not 1.
					sInsert.Append(WHERE & primeSchema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type) & "=" & 1.ToString)

					Return sInsert.ToString
				End Get
			End Property

			''' <summary>
			''' Returns the circuit enum member's bare name; unlike the other views here, there is
			''' no option to prefix the view name.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Circuit.Fields) As String
				Get
					Return whichField.ToString
				End Get
			End Property

			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property
			''' <summary>
			''' Columns from other tables are renamed to AdditionalFields names, which
			''' AdditionalViewFieldItem and FnAdditional rely on for lookup.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim primeSchema As New QuerySchema
				Dim newFields As New DBFieldCollection

				newFields.Add(primeSchema.Circuit(Circuit.Fields.GUID))
				newFields.Add(primeSchema.Circuit(Circuit.Fields.Circuit_Name))
				newFields.Add(primeSchema.Circuit(Circuit.Fields.CircuitTypeGUID))
				newFields.Add(primeSchema.CustomerCode(BillingCustomerCode.Fields.Customer_Code))
				newFields.Add(primeSchema.CustomerCode(BillingCustomerCode.Fields.GUID), View.PortalInventoryCircuitList.AdditionalFields.CustomerCodeGUID.ToString)
				newFields.Add(primeSchema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.BillingAccountGUID))
				newFields.Add(primeSchema.Circuit(Circuit.Fields.SiteGUID))
				newFields.Add(primeSchema.Circuit(Circuit.Fields.OrganizationGUID))
				newFields.Add(primeSchema.Site(Site.Fields.Site), AdditionalFields.Site.ToString)
				newFields.Add(primeSchema.OrgData(OrgData.Fields.Organization_Path), AdditionalFields.Organization_Path.ToString)
				newFields.Add(primeSchema.OrgData(OrgData.Fields.Organization_Name), AdditionalFields.Organization_Name.ToString)
				newFields.Add(primeSchema.CircuitType(CircuitType.Fields.Circuit_Type), AdditionalFields.Circuit_Type.ToString)
				' Segment and building fields are found in each table's DBFields by the name that
				' table's Fn returns, then stored under the AdditionalFields name.
				newFields.Add(primeSchema.Segment.DBFields.Item(primeSchema.Segment.Fn(Segment.Fields.Local_Circuit_ID)), View.PortalInventoryCircuitList.AdditionalFields.Local_Circuit_ID.ToString)
				newFields.Add(primeSchema.Building.DBFields.Item(primeSchema.Building.Fn(Building.Fields.GUID)), View.PortalInventoryCircuitList.AdditionalFields.BuildingGUID.ToString)
				newFields.Add(primeSchema.Building.DBFields.Item(primeSchema.Building.Fn(Building.Fields.Building_Name)), View.PortalInventoryCircuitList.AdditionalFields.Building_Name.ToString)

				' First path columns come from the ConnectivityFirstPath view's own field lookup.
				newFields.Add(primeSchema.FirstPath.ViewFieldItem(ConnectivityFirstPath.Fields.First_Connection_Name), AdditionalFields.First_Connection_Name.ToString)
				newFields.Add(primeSchema.FirstPath.ViewFieldItem(ConnectivityFirstPath.Fields.First_Path_Number), View.PortalInventoryCircuitList.AdditionalFields.First_Path_Number.ToString)
				' Floor and Room are taken at positions 4 and 5 of the cross connect field
				' collection, so reordering that collection changes which columns carry these
				' names.
				newFields.Add(primeSchema.CrossMain.DBFields.Item(4), View.PortalInventoryCircuitList.AdditionalFields.Floor.ToString)
				newFields.Add(primeSchema.CrossMain.DBFields.Item(5), View.PortalInventoryCircuitList.AdditionalFields.Room.ToString)

				' Called last, after every explicitly named field is in place, with the circuit
				' table's full field collection.
				Utility.TransferMissingFieldsToCollection(newFields, primeSchema.Circuit.DBFields)
				Return newFields
			End Function

			''' <summary>
			''' Looks up by the Circuit.Fields member name; fields stored under AdditionalFields
			''' names are reached through AdditionalViewFieldItem instead.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Circuit.Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As PortalInventoryCircuitList.AdditionalFields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property
			''' <summary>
			''' Returns the NameInView of the field stored under the AdditionalFields name, so the
			''' result follows whatever GetFields set for that field.
			''' </summary>
			Public ReadOnly Property FnAdditional(ByVal whichField As PortalInventoryCircuitList.AdditionalFields) As String
				Get
					Return Me.AdditionalViewFieldItem(whichField).NameInView
				End Get
			End Property

			Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Reports the circuit name as the primary record field through Fn, so it is the bare
			''' column name without a view prefix.
			''' </summary>
			Public ReadOnly Property FnPrimaryRecordField() As String Implements IClsPrimaryRecord.FnPrimaryRecordField
				Get
					Return Me.Fn(Circuit.Fields.Circuit_Name)
				End Get
			End Property

		End Class

	End Class

End Namespace
