
' Defines a view that lists circuits with their open billing account and one location. GetFields
' maps columns from the Circuit table, the Connectivity view and BilledAssignmentAccounts to
' aliases named after the Fields members, and ViewFields caches them. CreateViewSelectQueryText
' builds the select clause from those fields and then a chain of joins: circuit to its billing
' association, to accounts still open, to the first segment, to that segment's assignment, and
' last to Connectivity for building, floor, room and jack. Each join refers to tables joined
' before it, which fixes the order of the appends.
Namespace Schema

	Partial Public Class View

		Partial Public Class SP_Circuit
			Implements Unique.Utilities.IClsDataDefinition
			Implements IClsDatabaseView

			Private Function GetFields() As Utilities.DBFieldCollection
				Dim SchemaMainTable As New Table.Circuit
				Dim SchemaConnectivity As New View.Connectivity
				Dim SchemaBillingAccounts As New Table.BilledAssignmentAccounts

				' BuildingGUID, Floor, Room and Jack come from Connectivity, and
				' BillingAccountGUID comes from the accounts table, so these are null whenever the
				' outer joins below find no match.
				Dim col As New Utilities.DBFieldCollection From {
					New Utilities.DBField(SchemaMainTable.TableName, SchemaMainTable.Fn(Table.Circuit.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)),
					New Utilities.DBField(SchemaMainTable.TableName, SchemaMainTable.Fn(Table.Circuit.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid)),
					New Utilities.DBField(SchemaMainTable.TableName, SchemaMainTable.Fn(Table.Circuit.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, GetType(System.Guid)),
					New Utilities.DBField(SchemaConnectivity.ViewName, SchemaConnectivity.Fn(View.Connectivity.Fields.BuildingGUID), Fields.BuildingGUID.ToString, GetType(System.Guid)),
					New Utilities.DBField(SchemaConnectivity.ViewName, SchemaConnectivity.Fn(View.Connectivity.Fields.Floor), Fields.Floor.ToString, GetType(System.String)),
					New Utilities.DBField(SchemaConnectivity.ViewName, SchemaConnectivity.Fn(View.Connectivity.Fields.Room), Fields.Room.ToString, GetType(System.String)),
					New Utilities.DBField(SchemaConnectivity.ViewName, SchemaConnectivity.Fn(View.Connectivity.Fields.Jack), Fields.Jack.ToString, GetType(System.String)),
					New Utilities.DBField(SchemaMainTable.TableName, SchemaMainTable.Fn(Table.Circuit.Fields.Circuit_Name), Fields.Circuit_Name.ToString, GetType(System.String)),
					New Utilities.DBField(SchemaBillingAccounts.TableName, SchemaBillingAccounts.Fn(Table.BilledAssignmentAccounts.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, GetType(System.Guid)),
					New Utilities.DBField(SchemaMainTable.TableName, SchemaMainTable.Fn(Table.Circuit.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, GetType(System.Guid))
				}


				Return col

			End Function


			Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim q As New System.Text.StringBuilder(1024)
					q.Append(CreateSelectClause(ViewFields, databaseType))

					q.Append(FROM)
					Dim SchemaMain As New Table.Circuit
					Dim SchemaConnectivity As New Connectivity
					Dim SchemaBillingAccounts As New Table.BilledAssignmentAccounts
					Dim SchemaAssignment As New Table.Assignment
					Dim SchemaCircuitAssoc As New Table.BilledAssignmentCircuitAssoc
					Dim SchemaSegment As New Table.Segment

					' This is an inner join, so a circuit with no billed-assignment association
					' row is left out, and a circuit with several association rows appears once
					' per row.
					q.Append(String.Format(" {0} inner join {1} on {2} = {3} ",
									SchemaMain.TableName,
									SchemaCircuitAssoc.TableName,
									SchemaMain.Fn(Table.Circuit.Fields.GUID, True),
									SchemaCircuitAssoc.Fn(Table.BilledAssignmentCircuitAssoc.Fields.CircuitGUID, True)))

					q.Append(String.Format(" left outer join {0} on {1} = {2} ",
									SchemaBillingAccounts.TableName,
									SchemaCircuitAssoc.Fn(Table.BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID, True),
									SchemaBillingAccounts.Fn(Table.BilledAssignmentAccounts.Fields.BilledAssignmentGUID, True)))
					' This condition is appended to the previous join's ON clause rather than to a
					' WHERE, so an ended account leaves the account columns null instead of
					' removing the circuit row; getdate() is SQL Server syntax, and databaseType
					' reaches only the select clause.
					q.Append(String.Format(" and ({0} is null or {0} > getdate())",
									SchemaBillingAccounts.Fn(Table.BilledAssignmentAccounts.Fields.Billing_End_Date, True)))

					'limit to top 1 segment item. While This segment table can have more than 1 customer record assigned, it is more likely to have just 1.
					q.Append(String.Format(" outer apply (select top 1 {0} from {1} where {2} = {3} order by {4}) {1} ",
								SchemaSegment.Fn(Table.Segment.Fields.GUID),
								SchemaSegment.TableName,
								SchemaSegment.Fn(Table.Segment.Fields.CircuitGUID),
								SchemaMain.Fn(Table.Circuit.Fields.GUID, True),
								SchemaSegment.Fn(Table.Segment.Fields.Segment_Number, False)))

					' The outer apply above is aliased with the segment table's own name, so this
					' qualified segment GUID refers to the single applied row: the lowest
					' Segment_Number for the circuit, or null when the circuit has no segments.
					q.Append(String.Format(" left outer join {0} on {1} = {2} ",
												 SchemaAssignment.TableName,
												 SchemaSegment.Fn(Table.Segment.Fields.GUID, True),
												 SchemaAssignment.Fn(Table.Assignment.Fields.SegmentGUID, True)))
					' Connectivity is reached only through the assignment, so the location columns
					' are filled only when the first segment has an assignment.
					q.Append(String.Format(" left outer join {0} on {1} = {2} ",
									 SchemaConnectivity.ViewName,
									SchemaAssignment.Fn(Table.Assignment.Fields.GUID, True),
									 SchemaConnectivity.Fn(View.Connectivity.Fields.AssignmentGUID, True)))

					Return q.ToString

				End Get
			End Property


			''' <summary>
			''' Example: Fn(Fields.Circuit_Name, True) gives "SP_Circuit.Circuit_Name", and without
			''' the flag it gives just "Circuit_Name".
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "SP_Circuit." & whichField.ToString
					Else
						Return whichField.ToString
					End If

				End Get
			End Property

			Private m_DbFields As Utilities.DBFieldCollection
			''' <summary>
			''' The collection is built once on first read and then reused, so every later caller of
			''' this instance gets the same DBField objects.
			''' </summary>
			Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Property ViewFieldItem(whichField As Fields) As Utilities.DBField
				Get
					' Looks up the field by the enum name, which matches the alias text used in
					' GetFields.
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			Public Enum Fields
			    GUID
			    SiteGUID
			    OrganizationGUID
			    BuildingGUID
			    Floor
			    Room
			    Jack
			    Circuit_Name
			    BillingAccountGUID
			    SubscriberGUID
			End Enum
		End Class

	End Class

End Namespace
