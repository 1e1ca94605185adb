' Defines a view over AS5300 phone sets that carry a trunk-type billed assignment, adding location
' from Connectivity and site, organization and subscriber from the latest billing account.
' GetFields describes the output columns against the view's own name from the DTO schema, and
' ViewFields caches them. The column list in CreateViewSelectQueryText is written out by hand
' rather than built from those fields, so its output names must stay in step with the Fields
' aliases. DependentViews names Connectivity, which the query joins.
Imports Unique.CAIRS.APIBase.DBSchema
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.DTO


Namespace Schema

	Partial Public Class View

		Partial Public Class SP_SetAS5300
			Implements Unique.Utilities.IClsDataDefinition
			Implements IClsDatabaseView
			Implements IClsDependentViews

			Public Sub New()
			End Sub

			''' <summary>
			''' Attaches the Subscribers action class name; a new metadata object is returned on
			''' every call.
			''' </summary>
			Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim m As New DBSchema.MetaSchemaProperties
				m.ActionClass.Add(Actions.Subscribers.ClassName)
				Return m
			End Function


			Private Function GetFields() As DBFieldCollection

				Dim Schema As New Unique.DTO.View.SPSetAS5300.SchemaName

				' Each field points at a column of the view itself rather than at a base table,
				' using the DTO schema's column-name members.
				Dim col As New DBFieldCollection From {
					New DBField(Schema.TableOrViewName, Schema.FnGUID, Fields.GUID.ToString, GetType(System.Guid)),
					New DBField(Schema.TableOrViewName, Schema.FnSiteGUID, Fields.SiteGUID.ToString, GetType(System.Guid)),
					New DBField(Schema.TableOrViewName, Schema.FnOrganizationGUID, Fields.OrganizationGUID.ToString, GetType(System.Guid)),
					New DBField(Schema.TableOrViewName, Schema.FnBuildingGUID, Fields.BuildingGUID.ToString, GetType(System.Guid)),
					New DBField(Schema.TableOrViewName, Schema.FnFloor, Fields.Floor.ToString, GetType(System.String)),
					New DBField(Schema.TableOrViewName, Schema.FnRoom, Fields.Room.ToString, GetType(System.String)),
					New DBField(Schema.TableOrViewName, Schema.FnJack, Fields.Jack.ToString, GetType(System.String)),
					New DBField(Schema.TableOrViewName, Schema.FnPrimaryNumber, Fields.Primary_Number.ToString, GetType(System.String)),
					New DBField(Schema.TableOrViewName, Schema.FnSubscriberGUID, Fields.SubscriberGUID.ToString, GetType(System.Guid)),
					New DBField(Schema.TableOrViewName, Schema.FnSwitchGUID, Fields.SwitchGUID.ToString, GetType(System.Guid))
				}

				Return col
			End Function


			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim SchemaAS53Main As New Unique.DTO.Table.AS5300Phone.SchemaName
					Dim SchemaConnectivity As New Unique.DTO.View.Connectivity.SchemaName
					Dim schemaAccount As New Unique.DTO.Table.BilledAssignmentAccounts.SchemaName
					Dim schemaBILAssign As New Unique.DTO.Table.BilledAssignment.SchemaName
					Dim schemaAssign As New Unique.DTO.Table.Assignment.SchemaName

					' Alias for the OUTER APPLY subquery below; the site, organization and
					' subscriber columns are read through it, so both spellings must match.
					Dim LastAcctAlias As String = "LastAccount"

					Dim q As New System.Text.StringBuilder(1024)
					q.Append([SELECT])
					q.Append(SchemaAS53Main.FnGUID(True) & ", ")
					q.Append(LastAcctAlias & "." & schemaAccount.FnSiteGUID & ", ")
					q.Append(LastAcctAlias & "." & schemaAccount.FnOrganizationGUID & ", ")
					q.Append(SchemaConnectivity.FnBuildingGUID(True) & ", ")
					q.Append(SchemaConnectivity.FnFloor(True) & ", ")
					q.Append(SchemaConnectivity.FnRoom(True) & ", ")
					q.Append(SchemaConnectivity.FnJack(True) & ", ")
					' Renamed so the output column matches the Primary_Number field alias.
					q.Append(SchemaAS53Main.FnUserDirectoryNumber(True) & " AS Primary_Number, ")
					q.Append(LastAcctAlias & "." & schemaAccount.FnSubscriberGUID & ", ")
					q.Append(SchemaAS53Main.FnSwitchGUID(True))

					q.Append(FROM)
					' Phones are the preserved side of this right join, so a phone with no
					' assignment still yields a row, with null assignment and location columns.
					q.Append(String.Format(" {0} RIGHT OUTER JOIN {1} on {2} = {3} ", schemaAssign.TableOrViewName, SchemaAS53Main.TableOrViewName, schemaAssign.FnAS5300SetGUID(True), SchemaAS53Main.FnGUID(True)))
					q.Append(String.Format(" LEFT OUTER JOIN {0} on {1} = {2} ", SchemaConnectivity.TableOrViewName, schemaAssign.FnGUID(True), SchemaConnectivity.FnAssignmentGUID(True)))
					' Billing is matched by text, comparing the phone's user directory number with
					' the billed assignment's item number or name.
					q.Append(String.Format(" LEFT OUTER JOIN {0} on {1} = {2} ", schemaBILAssign.TableOrViewName, SchemaAS53Main.FnUserDirectoryNumber(True), schemaBILAssign.FnItemNumberorName(True)))
					' Picks one account per billed assignment, the one with the latest billing
					' start date, so account history does not multiply the rows; with no account,
					' the LastAccount columns are null.
					q.Append(" OUTER APPLY  (")
					q.Append([SELECT])
					q.Append(" TOP 1 * ")
					q.Append(FROM)
					q.Append(schemaAccount.TableOrViewName)
					q.Append(WHERE)
					q.Append(String.Format(" {0} = {1} ", schemaBILAssign.FnGUID(True), schemaAccount.FnBilledAssignmentGUID(True)))
					q.Append(ORDERBY)
					q.Append(schemaAccount.FnBillingStartDate(True) & " DESC")
					q.Append(") as " & LastAcctAlias)
					' Because the item-type test sits in WHERE, rows where the billed-assignment
					' join found nothing have a null item type and are dropped, which leaves only
					' phones whose number matches a trunk billed assignment.
					q.Append(WHERE)
					q.Append(schemaBILAssign.FnItemType(True) & " = '" & Unique.DTO.Table.BilledAssignment.ItemType.PhoneSystem_Trunk & "'")
					Return q.ToString

				End Get
			End Property


			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "SP_SetAS5300." & whichField.ToString
					Else
						Return whichField.ToString
					End If

				End Get
			End Property

			Private m_DbFields As DBFieldCollection
			Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Builds a new list holding a new Connectivity instance on each call.
			''' </summary>
			Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
				Dim lst As New List(Of IClsDatabaseView)
				lst.Add(New View.Connectivity)
				Return lst
			End Function

			Public Enum Fields
			    GUID
			    SiteGUID
			    OrganizationGUID
			    BuildingGUID
			    Floor
			    Room
			    Jack
			    Primary_Number
			    SubscriberGUID
			    SwitchGUID
			End Enum
		End Class

	End Class

End Namespace
