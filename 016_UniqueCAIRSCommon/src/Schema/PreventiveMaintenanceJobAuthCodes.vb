' Describes a database view listing the authorization codes linked to preventive maintenance jobs,
' with display columns from the related switch, organization, class-of-service,
' class-of-restriction, billing account and subscriber tables. GetFields maps each source column
' to an output name taken from the Fields enum. CreateViewSelectQueryText turns that collection
' into a SELECT clause and then appends FROM and the join chain. ViewFields caches the collection
' in m_DbFields on first use, and both ViewFieldItem and the select text read it through that
' cache. Fn gives callers an output column name, optionally qualified by the view name.
Imports Unique.CoreBase.Root.COREBASE
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.CAIRS.Common.LNM.DAOs

Namespace Schema
	
	Partial Public Class View
	
		''' <summary>
		''' Defines the view
		''' </summary>
		Partial Public Class PreventiveMaintenanceJobAuthCodes
			Implements IClsDatabaseView, IClsDataDefinition
			
			Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
	
			Public Shared ReadOnly Property ViewNameShared() As String
				Get
					Return "PreventiveMaintenanceJobAuthCodes"
				End Get
			End Property
	
			#Region " Data Views "
	
			''' <summary>
			''' Builds a new collection on every call, so callers go through ViewFields to reuse the
			''' cached one. Each entry pairs a column of a QuerySchema table with an alias equal to
			''' a Fields member name, and that alias is the key ViewFieldItem later looks up.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				
				Dim schema As New QuerySchema
				Dim coll As New DBFieldCollection
	
				'---------------------------------
				' assoc
				'---------------------------------
				coll.Add(  schema.schAssoc.DBFieldItem(PreventiveMaintenanceJobAuthCodeAssoc.Fields.AuthorizationCodeGuid ), Fields.GUID.ToString)
				' The association's authorization code key, added just above, is published under
				' the alias GUID rather than its own name, so the view's row key is the
				' authorization code's key. The job key keeps its own name.
				coll.Add( schema.schAssoc.DBFieldItem(PreventiveMaintenanceJobAuthCodeAssoc.Fields.PreventiveMaintenanceJobGUID ), Fields.PreventiveMaintenanceJobGUID.ToString)
				coll.Add(schema.schOrg.DBFieldItem(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
				coll.Add( schema.schSwitch.DBFieldItem( Switch.Fields.Switch_Name ), Fields.Switch_Name.ToString)
				coll.Add(schema.schCOS.DBFieldItem(ClassOfServiceName.Fields.Class_Of_Service_Name), Fields.ClassOfService.ToString)
				coll.Add(schema.schCOR.DBFieldItem(ClassOfRestrictionName.Fields.Class_Of_Restriction_Name), Fields.ClassOfRestriction.ToString)
				coll.Add(schema.schSwitchCOS.DBFieldItem(SwitchClassOfService.Fields.Class_Of_Service), Fields.SwitchCOS.ToString)
				coll.Add(schema.schSwitchCOR.DBFieldItem(SwitchClassOfRestriction.Fields.Class_Of_Restriction), Fields.SwitchCOR.ToString)

				coll.Add( schema.schAcc.DBFieldItem( BillingAccount.Fields.Account_Number ), Fields.BillingAccount.ToString)
				coll.Add(schema.schSub.DBFieldItem(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString)
				coll.Add( schema.schSub.DBFieldItem(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString)
			
				' These columns come from schAuth, the driving table of the joins, so they have
				' values on every row. Columns from the left-joined tables above are null when the
				' referenced row is missing.
				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Authorization_Code), Fields.Authorization_Code.ToString)
				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Months_Before_Reuse), Fields.Months_Before_Reuse.ToString)

				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Expiration_Date ), Fields.Expiration_Date.ToString)
				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_1), Fields.Miscellaneous_1.ToString)
				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_2), Fields.Miscellaneous_2.ToString)
				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_3), Fields.Miscellaneous_3.ToString)
				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_4), Fields.Miscellaneous_4.ToString)
				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Miscellaneous_5), Fields.Miscellaneous_5.ToString)
				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Sent_To_Switch), Fields.Sent_To_Switch.ToString)
				coll.Add( schema.schAuth.DBFieldItem(AuthorizationCode.Fields.Withdraw_From_Switch), Fields.Withdraw_From_Switch.ToString)
				Return coll
				
			End Function

			''' <summary>
			''' Rebuilds the full query text on each read from the cached field list and a new
			''' QuerySchema.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
				
					Dim schema As New QuerySchema
					Dim mSB As New System.Text.StringBuilder(1024)

					' The output is the select clause, then the FROM text, then the join text. mSJ
					' is built on this same StringBuilder, so its joins land after FROM and must
					' all be added before ToString.
					mSB.Append(CreateSelectClause(ViewFields, databaseType))
					mSB.Append(FROM)
					' The inner join that follows ties each authorization code to its association
					' rows. A code with no association is left out of the view, and a code linked
					' to two jobs appears twice, once per job.
					Dim mSJ As New DAOSqlJoin(mSB)
				
					'---------------------------------
					' assoc
					'---------------------------------
					'First() left outer join with assoc was not working on SQL server.
					mSJ.AddInnerJoin(schema.schAuth.TableName, schema.schAuth.Fn(AuthorizationCode.Fields.GUID), schema.schAssoc.TableName, schema.schAssoc.Fn(PreventiveMaintenanceJobAuthCodeAssoc.Fields.AuthorizationCodeGuid), True)
					' Left outer joins keep every authorization code row even when a reference
					' GUID is empty or matches nothing, with the joined columns returned as null.
					' Changing any of these to an inner join would drop such codes from the view.
					mSJ.AddLeftOuterJoin(schema.schAuth.TableName, schema.schAuth.Fn(AuthorizationCode.Fields.SwitchGUID), schema.schSwitch.TableName, schema.schSwitch.Fn(Switch.Fields.GUID))
		
					mSJ.AddLeftOuterJoin(schema.schAuth.TableName, schema.schAuth.Fn(AuthorizationCode.Fields.OrganizationGUID), schema.schOrg.TableName, schema.schOrg.Fn(OrgData.Fields.GUID))
					mSJ.AddLeftOuterJoin(schema.schAuth.TableName, schema.schAuth.Fn(AuthorizationCode.Fields.BillingAccountGUID), schema.schAcc.TableName, schema.schAcc.Fn( BillingAccount.Fields.GUID))
					mSJ.AddLeftOuterJoin(schema.schAuth.TableName, schema.schAuth.Fn(AuthorizationCode.Fields.SubscriberGUID), schema.schSub.TableName, schema.schSub.Fn(SubscriberMain.Fields.GUID))
					mSJ.AddLeftOuterJoin(schema.schAuth.TableName, schema.schAuth.Fn(AuthorizationCode.Fields.ClassOfServiceGUID), schema.schCOS.TableName, schema.schCOS.Fn(ClassOfServiceName.Fields.GUID))
					mSJ.AddLeftOuterJoin(schema.schAuth.TableName, schema.schAuth.Fn(AuthorizationCode.Fields.ClassOfRestrictionGUID), schema.schCOR.TableName, schema.schCOR.Fn(ClassOfRestrictionName.Fields.GUID))
					mSJ.AddLeftOuterJoin(schema.schAuth.TableName, schema.schAuth.Fn(AuthorizationCode.Fields.SwitchCOSGuid), schema.schSwitchCOS.TableName, schema.schSwitchCOS.Fn(SwitchClassOfService.Fields.GUID))
					mSJ.AddLeftOuterJoin(schema.schAuth.TableName, schema.schAuth.Fn(AuthorizationCode.Fields.SwitchCORGuid), schema.schSwitchCOR.TableName, schema.schSwitchCOR.Fn(SwitchClassOfRestriction.Fields.GUID))
		
					Return mSB.ToString
		
				End Get
			End Property
		
			''' <summary>
			''' Example: Fn(Fields.Switch_Name, True) returns
			''' "PreventiveMaintenanceJobAuthCodes.Switch_Name", and with the flag left False it
			''' returns "Switch_Name", the alias given in GetFields.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return ViewNameShared & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property
				
			''' <summary>
			''' Lazily filled cache of the field collection, shared by ViewFields, ViewFieldItem and
			''' the select text.
			''' </summary>
			Private m_DbFields As DBFieldCollection

			''' <summary>
			''' The first read runs GetFields and stores the result. Later reads return that same
			''' collection, so changes a caller makes to it are seen by all later users of this
			''' instance.
			''' </summary>
			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Looks up by the enum member's name, which works because GetFields registered each
			''' column under that name. If the cache is empty, it is filled through ViewFields.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property
		
			'Public fields enumeration
			Public Enum Fields
	
				Org_Type
	
				GUID
	
				PreventiveMaintenanceJobGUID
	
				AuthorizationCodeGuid
	
				BillingAccount
				BillingAccountGuid

				Authorization_Code
				Expiration_Date
				Months_Before_Reuse
				Miscellaneous_1
				Miscellaneous_2
				Miscellaneous_3
				Miscellaneous_4
				Miscellaneous_5
				Sent_To_Switch
				Withdraw_From_Switch

				ClassOfService
				ClassOfRestriction

				SwitchCOS
				SwitchCOR

				Switch_Name
				First_Name
				Last_Name
				Organization_Name
		
			End Enum
	
			#End Region
		
		
		End Class

	End Class

End Namespace
