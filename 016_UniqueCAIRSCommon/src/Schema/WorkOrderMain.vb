' Describes the Work_Order_Main table to the schema layer. The Fields enum names each column,
' GetFields turns each name into a DBField with its type, length, relationship and dropdown, and
' DBFields builds that collection once and caches it. Fn and the default DBFieldItem look columns
' up through that cache, so the meta properties, constraints, indexes, SQL fragments and
' account-user name properties all depend on it. The constraint and index methods add keys and
' indexes to a DataSet that already holds this table. The nested dropdown managers build account
' and organization lists from the site, organization or account found in the edited row or the
' model state.
Imports Unique.Utilities
Imports Unique.CUtilWin
Imports Unique.Meta.DBSchema


Namespace Schema
	''' <summary>
	''' Besides the data definition, the class serves as an IClsAccountUserSchema, which is what
	''' lets the account and organization dropdowns receive this instance and ask it for column
	''' names.
	''' </summary>
	Public Class WorkOrderMain
		Implements Unique.Utilities.IClsDataDefinition
		Implements IClsDatabaseSchema : Implements IClsAccountUserSchema : Implements IClsChangedSchema 
 
#Region " Definition of Fields, Constants, and Summary Description "

		''' <summary>
		''' Each member's ToString becomes the name of its DBField, and DBFieldItem looks fields up
		''' by that same string. Renaming a member therefore renames the column wherever this class
		''' builds or queries it. Lookups here go by name, not by the members' numeric values.
		''' </summary>
		Public Enum Fields
			GUID
			Order_Number
			SiteGUID
			WorkFlowGUID
			Description
			Created_By_User_GUID

			Open_Date
			Close_Date
			System_Open_Date
			System_Close_Date
			Current_Status

			Current_Time_Frame

            BuildingGUID
            SwitchGUID
			OrganizationGUID
			SubscriberGUID
			CustomerCodeGUID
			AccountGUID
			Alternate_Order_Number
			Contact_Name
			Contact_Phone
			IsTroubleTicket
			TCOGuid
			Due_Date
			Portal_Request
            WorkOrderCategoryGUID
			Order_Trouble_Misc_1
			Order_Trouble_Misc_2
			Order_Trouble_Misc_3
			Order_Trouble_Misc_4
			Order_Trouble_Misc_5
			Order_Trouble_Misc_6
			Order_Trouble_Misc_7
			Order_Trouble_Misc_8
			Order_Trouble_Misc_9
			Order_Trouble_Misc_10
			Order_Trouble_Misc_11
			Order_Trouble_Misc_12
			Order_Trouble_Misc_13
			Order_Trouble_Misc_14
			Order_Trouble_Misc_15
			Order_Trouble_Misc_16
			Order_Trouble_Misc_17
			Order_Trouble_Misc_18
			Order_Trouble_Misc_19
			Order_Trouble_Misc_20
			Order_Trouble_Misc_21
			Order_Trouble_Misc_22
			Order_Trouble_Misc_23
			Order_Trouble_Misc_24
			Order_Trouble_Misc_25
			Order_Trouble_Misc_26
			Order_Trouble_Misc_27
			Order_Trouble_Misc_28
			Order_Trouble_Misc_29
			Order_Trouble_Misc_30
			Portal_Created_By_Subscriber_GUID
			StatusSequence
			StreetGUID
			PowerGroupGUID
			ClrGUID
			GeneralTaskNPA
			IR_Log_GUID
			ServiceTypeGUID
			SubscriberFirstName
			TemplateGUID
			TitleCode
			TroubleGUID
			WorkOrderAssignedDate
			Received_DeviceLong
			Received_BA_No
			ThirdPartySerialNumber
			ThirdPartySerialNumberLong
			UPDATEDON
			' Counts of an order that the order lists group by (001 FrmOrderMenuList_Generic); no table holds them.
			CountOfHoldTransactions
			CountOfServiceLinks
			CountOfEquipmentItemAlarmConversionTransactions
			CountOfNotes
			' The circuit ID an order report names (001 FrmOrderTroubleReportMenu groups by it).
			Report_CircuitId
			' Named by the client's copy of an order (frm_WorkOrderDetail.3), which leaves them out of the copy.
			ADJUSTABLEGUID
			WORKORDERMODELGUID
		End Enum

		''' <summary>
		''' Table name given to every DBField and used to find the table in the DataSets passed to
		''' the constraint and index methods. Fn also uses it as the qualifier when a
		''' table-qualified name is asked for.
		''' </summary>
		Private Const TblName As String = "Work_Order_Main"

		''' <summary>
		''' Cached field collection: Nothing until DBFields is first read. GetFields also assigns it
		''' directly.
		''' </summary>
		Private m_DbFields As DBFieldCollection

#End Region
		''' <summary>
		''' Builds a new MetaSchemaProperties on every call. It names two action classes,
		''' "WorkOrder" and the table name, and links Created_By_User_GUID to the UserLookup GUID.
		''' It also lists Order_Number and then Alternate_Order_Number as display fields. Because it
		''' calls Fn, it forces the field collection to be built.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim m As New MetaSchemaProperties

			m.ActionClass.Add("WorkOrder")
			m.ActionClass.Add(TblName)

			m.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.Created_By_User_GUID), "UserLookup", UserLookup.Fields.GUID.ToString))
			m.PrimaryDisplayFieldList.Add(Fn(Fields.Order_Number))
			m.PrimaryDisplayFieldList.Add(Fn(Fields.Alternate_Order_Number))

			Return m
		End Function

		''' <summary>
		''' One property answers both the data-definition table-or-view name and the account-user
		''' table name, so both interfaces always report Work_Order_Main.
		''' </summary>
		Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsAccountUserSchema.TableName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Creates a fresh collection on each call and stores it in m_DbFields before filling it,
		''' so a direct call replaces the cached instance. The Add order is the collection order.
		''' The Boolean third argument is True for only six columns: GUID, Order_Number, SiteGUID,
		''' System_Open_Date, Current_Status and Current_Time_Frame.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Number.ToString, True, GetType(String), 45, DbFieldDefault.Other, , , , "Defines the Order Number for the selected Work Order."))
			m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Other, Site.GUIDRelationship("Site", False), , , "Identifies the Site associated with the selected Work Order."))
			m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Other, WorkFlowMain.GUIDRelationship(Nothing), , , "Identifies the Work Flow for the selected Work Order."))
			m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , DbFieldDefault.Other, , , , "Provides a Description for the selected Work Order."))
			m_DbFields.Add(New DBField(TableName, Fields.Created_By_User_GUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Other, UserLookup.GUIDRelationship("Created_By"), , , "Identifies the User who created the Work Order."))
			m_DbFields.Add(New DBField(TableName, Fields.Open_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.Other, , , , "Provides the date and time the selected Work Order was opened."))
			m_DbFields.Add(New DBField(TableName, Fields.Close_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.Other, , , , "Provides the date and time the selected Work Order was closed."))
			m_DbFields.Add(New DBField(TableName, Fields.System_Open_Date.ToString, True, GetType(DateTime), 0, DbFieldDefault.Other, , , , "Provides the Date and Time the System opened the selected Work Order."))
			m_DbFields.Add(New DBField(TableName, Fields.System_Close_Date.ToString, False, GetType(DateTime), 0, DbFieldDefault.Other, , , , "Provides the Date and time the System closed the selected Work Order."))
			' Current_Status is created separately so its dropdown manager can be attached before
			' it is added. That manager lists the CurrentStatus enum, whose values (0 to 17) all
			' fit the Byte type declared here.
			Dim curStatusField As DBField = New DBField(TableName, Fields.Current_Status.ToString, True, GetType(Byte), 0, DbFieldDefault.Other, , , , "")
			curStatusField.DropdownManager = DropdownManagerForCurrentStatus()
			m_DbFields.Add(curStatusField)
			m_DbFields.Add(New DBField(TableName, Fields.Current_Time_Frame.ToString, True, GetType(Byte), 0, DbFieldDefault.Other, , , , "Provides the current location in the Time Frame for the selected Work Order."))
			' The lookup uses the building-by-site view. A filter of type AllFieldsPresent names
			' SiteGUID, and Building's own relationship is supplied as the secondary relationship
			' on that filter.
			m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Other, View.BuildingSiteView.GUIDRelationship(),,, "Identifies the Building", , , ,
																					   New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, {Fn(Fields.SiteGUID)}) With {.SecondarySchemaRelationship = Building.GUIDRelationship(True, Nothing)}))
            ' Same pattern as BuildingGUID: the switch-by-site view is the primary lookup,
            ' filtered on SiteGUID, with Switch's relationship as the secondary one.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Other, View.SwitchListBySite.GUIDRelationship(Nothing),,, "Identifies the Switch.", , , ,
                                                                                       New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, {Fn(Fields.SiteGUID)}) With {.SecondarySchemaRelationship = Switch.GUIDRelationship(Nothing)}))
            ' Passing Me lets the dropdown read this table's column names through the
            ' IClsAccountUserSchema properties further down.
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.Other, OrgData.GUIDRelationship("Organization_Name"), , , "", , New SetMain.DropdownOrganization(Me)))

			m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), , DbFieldDefault.Other, SubscriberMain.GUIDRelationship(Nothing), , , "The subscriber related to this work order.", , New SetMain.DropdownSubscriber))
			' The customer code dropdown is given the enum names of the organization, site and
			' customer code columns. The relationship filter names OrganizationGUID.
			m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), , DbFieldDefault.Other, BillingCustomerCode.GUIDRelationship(), , , "The customer code reference related to this order.", , _
														New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), True, _
														New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, {Fn(Fields.OrganizationGUID)})))
			' As with OrganizationGUID, the account dropdown gets this instance so it can ask for
			' the site and organization column names.
			m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(Guid), , DbFieldDefault.Other, BillingAccount.GUIDRelationship(True, Nothing), , , "The account related to this order.", , New SetMain.DropdownAccountNumber(Me)))
			m_DbFields.Add(New DBField(TableName, Fields.Alternate_Order_Number.ToString, False, GetType(String), 35, DbFieldDefault.Other, , , , ""))
			m_DbFields.Add(New DBField(TableName, Fields.Contact_Name.ToString, False, GetType(String), 50, DbFieldDefault.Other, , , , ""))
			m_DbFields.Add(New DBField(TableName, Fields.Contact_Phone.ToString, False, GetType(String), 50, DbFieldDefault.Other, , , , ""))
			m_DbFields.Add(New DBField(TableName, Fields.IsTroubleTicket.ToString, False, GetType(Boolean), , DbFieldDefault.Other, , , , "Separates work orders from trouble tickets."))
			m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(Guid), , DbFieldDefault.Other, TCOMain.GUIDRelationship("TCO"), , , "Filled when ticket is created from Web Portal."))
			m_DbFields.Add(New DBField(TableName, Fields.Due_Date.ToString, False, GetType(Date), , DbFieldDefault.Other, , , , "Provides target date for order completion."))
			m_DbFields.Add(New DBField(TableName, Fields.Portal_Request.ToString, False, GetType(String), , DbFieldDefault.Other, , , , "Carry request info from subscriber portal."))
            m_DbFields.Add(New DBField(TableName, Fields.WorkOrderCategoryGUID.ToString, False, GetType(Guid), , DbFieldDefault.Other, WorkOrderCategory.GUIDRelationship(Nothing), , , "Relates to a work order category."))
			' Thirty identical String(200) columns, Misc_1 to Misc_30. GetChanges maps two named
			' values onto Misc_1 and Misc_2.
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_1.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_2.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_3.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_4.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_5.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_6.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_7.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_8.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_9.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_10.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_11.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_12.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_13.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_14.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_15.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_16.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_17.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_18.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_19.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_20.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_21.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_22.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_23.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_24.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_25.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_26.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_27.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_28.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_29.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_30.ToString, False, GetType(String), 200, DbFieldDefault.Other, , , , "Misc field for ticket."))
			' Declared with type only: no relationship, dropdown or description.
			m_DbFields.Add(New DBField(TableName, Fields.Portal_Created_By_Subscriber_GUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Other))
			' Header values the order screens save and the order creation fills in.
			m_DbFields.Add(New DBField(TableName, Fields.StatusSequence.ToString, False, GetType(Integer), 0, DbFieldDefault.Other, , , , "Sequence of the order's status changes; a new order starts at 0."))
			m_DbFields.Add(New DBField(TableName, Fields.StreetGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Other, , , , "Street of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.PowerGroupGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Other, , , , "Power group of the order."))
			' From here on the DbFieldDefault argument is omitted as well, leaving it to the
			' DBField constructor's default.
			m_DbFields.Add(New DBField(TableName, Fields.ClrGUID.ToString, False, GetType(Guid), , , , , , "The CLR record of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.GeneralTaskNPA.ToString, False, GetType(String), 10, , , , , "The NPA of the general task of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.IR_Log_GUID.ToString, False, GetType(Guid), , , , , , "The IR log of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.ServiceTypeGUID.ToString, False, GetType(Guid), , , , , , "The service type of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.SubscriberFirstName.ToString, False, GetType(String), 50, , , , , "The first name of the subscriber of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.TemplateGUID.ToString, False, GetType(Guid), , , , , , "The template the order was made from."))
			m_DbFields.Add(New DBField(TableName, Fields.TitleCode.ToString, False, GetType(String), 50, , , , , "The title code of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.TroubleGUID.ToString, False, GetType(Guid), , , , , , "The trouble record of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.WorkOrderAssignedDate.ToString, False, GetType(DateTime), , , , , , "The date the order was assigned."))
			m_DbFields.Add(New DBField(TableName, Fields.Received_DeviceLong.ToString, False, GetType(Guid), , , , , , "The device record received on the order (from the set's serial number)."))
			m_DbFields.Add(New DBField(TableName, Fields.Received_BA_No.ToString, False, GetType(String), 50, , , , , "The BA number received on the order from the set."))
			m_DbFields.Add(New DBField(TableName, Fields.ThirdPartySerialNumber.ToString, False, GetType(String), 50, , , , , "The third-party serial number of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.ThirdPartySerialNumberLong.ToString, False, GetType(Guid), , , , , , "The third-party device record of the order (the set's cell phone)."))
			m_DbFields.Add(New DBField(TableName, Fields.UPDATEDON.ToString, False, GetType(DateTime), , , , , , "The date and time the order was last updated."))
			' These counts are declared as Integer DBFields in the same collection as the stored
			' columns, so Fn and DBFieldItem resolve them like any other field.
			m_DbFields.Add(New DBField(TableName, Fields.CountOfHoldTransactions.ToString, False, GetType(Integer), , , , , , "The number of times the order was put on hold."))
			m_DbFields.Add(New DBField(TableName, Fields.CountOfServiceLinks.ToString, False, GetType(Integer), , , , , , "The number of services linked to the order."))
			m_DbFields.Add(New DBField(TableName, Fields.CountOfEquipmentItemAlarmConversionTransactions.ToString, False, GetType(Integer), , , , , , "The number of equipment item alarm conversion transactions of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.CountOfNotes.ToString, False, GetType(Integer), , , , , , "The number of notes of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.Report_CircuitId.ToString, False, GetType(String), 50, , , , , "The circuit ID the order's report names."))
			m_DbFields.Add(New DBField(TableName, Fields.ADJUSTABLEGUID.ToString, False, GetType(Guid), , , , , , "The adjustable record of the order."))
			m_DbFields.Add(New DBField(TableName, Fields.WORKORDERMODELGUID.ToString, False, GetType(Guid), , , , , , "The work order model the order was made from."))


			Return m_DbFields
		End Function

		''' <summary>
		''' Lazily builds the collection on first read and then returns the same instance. Every
		''' caller of one WorkOrderMain therefore shares one collection, and changes made to it are
		''' seen by all of them.
		''' </summary>
		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If (m_DbFields Is Nothing) Then
					m_DbFields = GetFields()
				End If

				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' The first constraint spans the pair SiteGUID plus Order_Number. An order number may
		''' repeat across sites, but not within one site. dsNew must already contain a table named
		''' Work_Order_Main.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SiteGUID), Fn(Fields.Order_Number))
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub

		''' <summary>
		''' Each helper receives the DataSet and this table's name plus one column. Work flow and
		''' building links pass SetNull for both delete and update rules. The other seven pass
		''' Rule.None.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Data.Rule.None, Data.Rule.None)
			WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Data.Rule.SetNull, Data.Rule.SetNull)
			Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID), Data.Rule.SetNull, Data.Rule.SetNull)
			OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Data.Rule.None, Data.Rule.None)
			SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Data.Rule.None, Data.Rule.None)
			BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID), Data.Rule.None, Data.Rule.None)
			BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Data.Rule.None, Data.Rule.None)
            WorkOrderCategory.RelateToGUID(dsNew, TableName, Fn(Fields.WorkOrderCategoryGUID), Data.Rule.None, Data.Rule.None)
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Data.Rule.None, Data.Rule.None)
        End Sub

        ''' <summary>
        ''' Non-unique indexes on nine lookup columns. GUID, and SiteGUID as part of its pair, are
        ''' already covered by the unique constraints above.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(WorkOrderMain.Fields.Current_Status))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(WorkOrderMain.Fields.Created_By_User_GUID))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(WorkOrderMain.Fields.AccountGUID))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(WorkOrderMain.Fields.SubscriberGUID))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(WorkOrderMain.Fields.WorkFlowGUID))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(WorkOrderMain.Fields.BuildingGUID))
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(WorkOrderMain.Fields.OrganizationGUID))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(WorkOrderMain.Fields.WorkOrderCategoryGUID))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(WorkOrderMain.Fields.CustomerCodeGUID))
        End Sub


		''' <summary>
		''' Default property, so wo(Fields.Order_Number) returns that column's DBField. Reading it
		''' goes through DBFields and so builds the cache if needed.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Returns the field's PermName rather than the enum text. With IncludeTableInName,
		''' Order_Number becomes "Work_Order_Main." followed by that PermName, which is the form
		''' SQLJoin uses.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim ret As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then ret = TableName & "." & ret
				Return ret
			End Get
		End Property

		''' <summary>
		''' Use to return a properly formatted SQL "Join". For use in the WHERE clause.  
		''' Builds a field=value portion of the WHERE Clause.
		''' </summary>
		''' <param name="WhichField">Field to be tested.</param>
		''' <param name="Operator">operator expression.</param>
		''' <param name="Value">value used in the comparison test.</param>
		''' <returns>properly formatted value string.</returns>
		''' <remarks></remarks>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			' The result is always the table-qualified field, Operator and Value exactly as passed.
			' Any quoting of Value is up to the caller.
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

#Region " Constraints "

    ''' <summary>
    ''' Shared helper for other schemas whose rows point at an order. A throwaway WorkOrderMain is
    ''' created only to read the table name and the GUID column name. The foreign key then runs from
    ''' p_TableToRelate.p_OrderGUIDFieldToRelate to Work_Order_Main's GUID, with an empty string
    ''' passed between the delete and update rules.
    ''' </summary>
    Friend Overloads Shared Sub RelateToOrderGUID(ByVal p_dsNew As DataSet, _
                                                    ByVal p_TableToRelate As String, _
                                                    ByVal p_OrderGUIDFieldToRelate As String, _
                                                    ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
      Dim OrderMainClass As New WorkOrderMain()
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, OrderMainClass.TableName, _
                              p_OrderGUIDFieldToRelate, OrderMainClass.Fn(WorkOrderMain.Fields.GUID), _
                              DeleteRule, "", UpdateRule)

    End Sub

#End Region

#Region " GUIDRelationship "

    ''' <summary>
    ''' The relationship points at the WorkOrderHeader view, not this table. It keys on the view's
    ''' GUID and shows Order_Number and Description. Its translated field name is fixed as
    ''' "WorkOrder".
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
      Dim header As New View.WorkOrderHeader
            Dim rel As New DBField.SchemaRelationship(header, header.Fn(View.WorkOrderHeader.Fields.GUID), _
                                                      {header.Fn(View.WorkOrderHeader.Fields.Order_Number), _
                                                      header.Fn(View.WorkOrderHeader.Fields.Description)})
			rel.CustomTranslatedFieldName = "WorkOrder"
			Return rel
    End Function

#End Region

#Region " VisibleToUser "

    ''' <summary>
    ''' Always True; nothing in the class hides this table.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

#End Region

#Region " Description "

    ''' <summary>
    ''' Fixed text returned regardless of state.
    ''' </summary>
    Public ReadOnly Property Description() As String
			Get
				Return "Main Site for Work Order.  Identifies the Site, the User, and the Work Flow. Provides Work Oreder Number and Description, Date, Time, and Status Information relating to Work Orders.  Also provides Time Frame Location, Action Type, and Assignment Type."
			End Get
		End Property

#End Region

#Region " CurrentStatus "

		''' <summary>
		''' Stored as a Byte in Current_Status. Several names share a value: ReadOnly, NotActive and
		''' WorkCenterIsNotActive are all 6, and Active and WorkCenterIsActive are both 10.
		''' Converting 6 or 10 back to a name cannot tell those aliases apart.
		''' </summary>
		Public Enum CurrentStatus
			''' <summary>
			''' Open and Closed take the implicit values 0 and 1.
			''' </summary>
			Open
			Closed
			' No status (a new order's ribbon); 2 is the DTO's OnHold.
			None = 17
			' Stored in the same column as DTO.Table.WorkOrderMain.CurrentStatus, whose 0..8 are taken.
			Invoiced = 9
			' A work center of an order that is not the active one (the DTO's Not_Active, 6).
			[ReadOnly] = 6
			' The client's order and work-center states (clsWorkOrder, clsWorkCenter, frm_WorkOrderDetail):
			' where the DTO enum has the state its value is taken, the others take the next free values.
			OnHold = 2
			Cancelled = 4
			Completed = 5
			NotActive = 6
			SentBack = 7
			Created = 8
			Active = 10
			Started = 11
			Skipped = 12
			Pending = 13
			Future = 14
			NotStarted = 15
			Draft = 16
			' A center may be removed only while it is active or not active (frm_WorkOrderDetail.5).
			WorkCenterIsActive = Active
			WorkCenterIsNotActive = NotActive
		End Enum

		''' <summary>
		''' Returns a new manager built from the CurrentStatus enum type on every call. GetFields
		''' attaches one to the Current_Status field.
		''' </summary>
		Public Shared Function DropdownManagerForCurrentStatus() As DBField.DropdownManagerClass
			Return New DBField.DropdownManagerClass(GetType(WorkOrderMain.CurrentStatus))
		End Function


#End Region

    ''' <summary>
    ''' These four properties let code that holds only an IClsAccountUserSchema get this table's
    ''' column names. The dropdown classes below read FnSiteGUID, FnOrganizationGUID and
    ''' FnBillingAccountGUID this way.
    ''' </summary>
    Public ReadOnly Property FnBillingAccountGUID() As String Implements IClsAccountUserSchema.FnBillingAccountGUID
      Get
        Return Fn(Fields.AccountGUID)
      End Get
    End Property


		Public ReadOnly Property FnOrganizationGUID() As String Implements IClsAccountUserSchema.FnOrganizationGUID
			Get
				Return Fn(Fields.OrganizationGUID)
			End Get
		End Property

		Public ReadOnly Property FnSiteGUID() As String Implements IClsAccountUserSchema.FnSiteGUID
			Get
				Return Fn(Fields.SiteGUID)
			End Get
		End Property

		Public ReadOnly Property FnSubscriberGUID() As String Implements IClsAccountUserSchema.FnSubscriberGUID
			Get
				Return Fn(Fields.SubscriberGUID)
			End Get
		End Property

		''' <summary>
		''' Builds a new list on each call. Each entry pairs a name, Priority or Complexity, with
		''' one of the first two Misc columns and a DateTime.
		''' </summary>
		Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim retList As New List(Of Utility.ChangeSchemaItem)

			retList.Add(New Utility.ChangeSchemaItem("Priority", Fields.Order_Trouble_Misc_1.ToString, New DateTime(2012, 9, 5)))
			retList.Add(New Utility.ChangeSchemaItem("Complexity", Fields.Order_Trouble_Misc_2.ToString, New DateTime(2012, 9, 5)))

			Return retList
		End Function

#Region " Dropdowns "

		''' <summary>
		''' Dropdown of billing accounts filtered by the edited record's site and organization,
		''' keeping only accounts whose current status is 0.
		''' </summary>
		Friend Class DropdownAccountNumber
			Inherits DBField.DropdownManagerClass

			Private m_schAccountUser As IClsAccountUserSchema

			''' <summary>
			''' The schema supplies the site and organization column names. m_hasCustomDropdown
			''' marks this manager as one that supplies its own CustomDropdown.
			''' </summary>
			Public Sub New(ByVal p_schAccountUser As IClsAccountUserSchema)
				m_schAccountUser = p_schAccountUser
				m_hasCustomDropdown = True
			End Sub

			''' <summary>
			''' Finds the site and organization, builds a DISTINCT query over the billing account
			''' list view, and runs it through FillTablePointer. It then copies only active accounts
			''' into the returned table. The list is empty whenever no site is known or more than
			''' one row is being edited.
			''' </summary>
			Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
				Dim fillArgs As New DBField.DropdownManagerClass.FillTableArgs
				Dim acctList As New View.BillingAccountList
				Dim sql As String
				Dim srcTable As DataTable
				Dim dt As DataTable = Nothing
				Dim dtActive As DataTable = Nothing
				Dim siteGUID As Guid = Guid.Empty
				Dim orgGUID As Guid = Guid.Empty
				Dim fnSite As String = m_schAccountUser.FnSiteGUID
				Dim fnOrg As String = m_schAccountUser.FnOrganizationGUID
				Dim multipleRows As Boolean = False

				' A DataSet in the model state takes precedence, and only its first table is used.
				' Otherwise a DataTable is used, and with neither there is no source row.
				If dropArgs.ModelState.HashTable("DataSet") IsNot Nothing Then
					srcTable = CType(dropArgs.ModelState.HashTable("DataSet"), DataSet).Tables(0)
				ElseIf dropArgs.ModelState.HashTable("DataTable") IsNot Nothing Then
					srcTable = CType(dropArgs.ModelState.HashTable("DataTable"), DataTable)
				Else
					srcTable = Nothing
				End If

				' Only row 0 supplies the site. Having more than one row is remembered, and it
				' empties the result later.
				If srcTable IsNot Nothing AndAlso srcTable.Rows IsNot Nothing AndAlso srcTable.Rows.Count > 0 Then
					If srcTable.Rows.Count > 1 Then multipleRows = True
					If srcTable.Rows(0)(fnSite) IsNot Nothing AndAlso Not srcTable.Rows(0)(fnSite) Is DBNull.Value Then
						siteGUID = CType(srcTable.Rows(0)(fnSite), Guid)
					End If
				End If

				' When the row gave no site, the model state entry stored under the site column's
				' name is used instead.
				If siteGUID = Guid.Empty AndAlso GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(fnSite)) <> Guid.Empty Then
					siteGUID = CType(dropArgs.ModelState.HashTable(fnSite), Guid)
				End If

				' The organization comes only from the model state; the source row is not
				' consulted for it.
				If orgGUID = Guid.Empty AndAlso GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(fnOrg)) <> Guid.Empty Then
					orgGUID = CType(dropArgs.ModelState.HashTable(fnOrg), Guid)
				End If

				fillArgs.OrderByClause = " ORDER BY " & acctList.Fn(View.BillingAccountList.Fields.Account_Number)
				Dim unofficialValue As Integer = 0
				Dim officialValue As Integer = 1

				' The CASE turns Account_Type 0 into 'Unofficial' and 1 into 'Official', both
				' taken from the BillingAccount.Account_Type enum names. Any other value has no
				' WHEN and gives NULL. The result column is aliased as Account_Type.
				sql = "SELECT DISTINCT " & acctList.Fn(View.BillingAccountList.Fields.GUID)
				sql = sql & "," & acctList.Fn(View.BillingAccountList.Fields.Account_Number)
				sql = sql & ", case " & acctList.Fn(View.BillingAccountList.Fields.Account_Type)
				sql = sql & " when " & unofficialValue.ToString & " then '" & BillingAccount.Account_Type.Unofficial.ToString & "'"
				sql = sql & " when " & officialValue.ToString & " then '" & BillingAccount.Account_Type.Official.ToString & "'"
				sql = sql & " end as '" & BillingAccount.Fields.Account_Type.ToString & "'"
				sql = sql & " FROM " & acctList.ViewName

				' An account matches when its Site_GUID equals the site or is NULL. When an
				' organization is known, Org_GUID must also equal it or be NULL. For example, with
				' site S and organization O, accounts with site S or no site, and organization O
				' or no organization, are listed.
				fillArgs.WhereClause = " WHERE (" & acctList.Fn(View.BillingAccountList.Fields.Site_GUID) & "='" & siteGUID.ToString & "' OR "
				fillArgs.WhereClause &= acctList.Fn(View.BillingAccountList.Fields.Site_GUID) & " IS NULL )"

				If orgGUID <> Guid.Empty Then
					fillArgs.WhereClause &= " AND (" & acctList.Fn(View.BillingAccountList.Fields.Org_GUID) & "='" & orgGUID.ToString & "' OR "
					fillArgs.WhereClause &= acctList.Fn(View.BillingAccountList.Fields.Org_GUID) & " IS NULL )"
				End If

				If fillArgs.WhereClause = " WHERE ()" Then
					fillArgs.WhereClause = ""
					fillArgs.hasWhereClause = False
				Else
					fillArgs.hasWhereClause = True
				End If

				fillArgs.SelectFromClause = sql
				fillArgs.SourceTableName = acctList.ViewName

				' The query always runs. Its rows are then cleared when no site was found or
				' several rows are being edited, which leaves an empty list with the same columns.
				dt = dropArgs.FillTablePointer.Invoke(fillArgs)
				If siteGUID = Guid.Empty OrElse multipleRows Then dt.Clear()

				' The clone has the same columns but no rows. Each account costs one status query
				' through IsAccountActive, and only accounts that pass are copied in by ItemArray.
				dtActive = dt.Clone
				For Each row As DataRow In dt.Rows
					Dim acctGUID As Guid = GuidHelper.ObjectToGuid(row(acctList.Fn(View.BillingAccountList.Fields.GUID)))
					If IsAccountActive(acctGUID, dropArgs) Then
						Dim newRow As DataRow = dtActive.NewRow
						newRow.ItemArray = row.ItemArray
						dtActive.Rows.Add(newRow)
					End If
				Next

				' The unfiltered table is disposed; the caller receives only the filtered copy.
				dt.Dispose()
				Return dtActive
			End Function

			''' <summary>
			''' Reads Current_Status from the billing account current status view for one account
			''' GUID, using a parameterised search item rather than string concatenation.
			''' </summary>
			Private Function IsAccountActive(ByVal p_acctGUID As Guid, ByVal dropArgs As DBField.CustomDropdownArgs) As Boolean
				Dim statusView As New View.BillingAccountCurrentStatus
				Dim grp As New Search.Group(Search.SearchOperator.[And])
				grp.AddItemToSearch(New Search.Item(statusView.Fn(View.BillingAccountCurrentStatus.Fields.GUID, False), "=", p_acctGUID, DbType.Guid))
				Dim sql As String = String.Format("SELECT [{0}] FROM {1}", statusView.Fn(View.BillingAccountCurrentStatus.Fields.Current_Status, False), statusView.ViewName)
				Dim fillArgs As New DBField.DropdownManagerClass.FillTableArgs With {.SearchGroup = grp, .SelectFromClause = sql}
				Dim dt As DataTable = dropArgs.FillTablePointer.Invoke(fillArgs)

				' Only the first returned row is checked. It counts as active only when its status
				' converts to Byte 0. No row at all means not active.
				If dt.Rows.Count > 0 Then
					Return CByte(dt.Rows(0)(statusView.Fn(View.BillingAccountCurrentStatus.Fields.Current_Status, False))) = 0
				Else
					Return False
				End If
			End Function
		End Class

		''' <summary>
		''' Dropdown of the organizations linked to the edited record's billing account, read from
		''' the account consolidation view.
		''' </summary>
		Friend Class DropdownOrganization
			Inherits DBField.DropdownManagerClass

			Private m_schAccountUser As IClsAccountUserSchema

			Public Sub New(ByVal p_schAccountUser As IClsAccountUserSchema)
				m_schAccountUser = p_schAccountUser
				m_hasCustomDropdown = True
			End Sub

			Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
				Dim fillArgs As New DBField.DropdownManagerClass.FillTableArgs
				Dim orgList As New View.AccountConsolidatedList
				Dim sql As String
				Dim srcTable As DataTable
				Dim dt As DataTable = Nothing
				Dim acctGUID As Guid = Guid.Empty
				' The account column name comes from the schema passed in, which for this table is
				' AccountGUID.
				Dim fnAccount As String = m_schAccountUser.FnBillingAccountGUID
				Dim multipleRows As Boolean = False

				' Same source-table lookup as the account dropdown: DataSet first, then DataTable.
				' Only row 0 and the multiple-row flag are used.
				If dropArgs.ModelState.HashTable("DataSet") IsNot Nothing Then
					srcTable = CType(dropArgs.ModelState.HashTable("DataSet"), DataSet).Tables(0)
				ElseIf dropArgs.ModelState.HashTable("DataTable") IsNot Nothing Then
					srcTable = CType(dropArgs.ModelState.HashTable("DataTable"), DataTable)
				Else
					srcTable = Nothing
				End If

				If srcTable IsNot Nothing AndAlso srcTable.Rows IsNot Nothing AndAlso srcTable.Rows.Count > 0 Then
					If srcTable.Rows.Count > 1 Then multipleRows = True
					If srcTable.Rows(0)(fnAccount) IsNot Nothing AndAlso Not srcTable.Rows(0)(fnAccount) Is DBNull.Value Then
						acctGUID = CType(srcTable.Rows(0)(fnAccount), Guid)
					End If
				End If

				' Falls back to the model state entry stored under the account column's name when
				' the row gave no account.
				If acctGUID = Guid.Empty AndAlso GuidHelper.ObjectToGuid(dropArgs.ModelState.HashTable(fnAccount)) <> Guid.Empty Then
					acctGUID = CType(dropArgs.ModelState.HashTable(fnAccount), Guid)
				End If

				' Organizations are listed by Organization_Level. The select returns OrgGUID,
				' Organization_Name and that level, de-duplicated by DISTINCT.
				fillArgs.OrderByClause = " ORDER BY " & orgList(View.BaseAccountConsolidation.Fields.Organization_Level, False)
				sql = "SELECT DISTINCT " & orgList(View.BaseAccountConsolidation.Fields.OrgGUID, False)
				sql = sql & "," & orgList(View.BaseAccountConsolidation.Fields.Organization_Name, False)
				sql = sql & "," & orgList(View.BaseAccountConsolidation.Fields.Organization_Level, False)
				sql = sql & " FROM " & orgList.ViewName

				' Only organizations recorded against this exact account GUID are selected. There
				' is no NULL alternative here, unlike the account dropdown's site filter.
				fillArgs.WhereClause = " WHERE (" & orgList(View.BaseAccountConsolidation.Fields.GUID, False) & "='" & acctGUID.ToString & "')"

				If fillArgs.WhereClause = " WHERE ()" Then
					fillArgs.WhereClause = ""
					fillArgs.hasWhereClause = False
				Else
					fillArgs.hasWhereClause = True
				End If

				fillArgs.SelectFromClause = sql
				fillArgs.SourceTableName = orgList.ViewName

				dt = dropArgs.FillTablePointer.Invoke(fillArgs)
				' As with the accounts, an unknown account or more than one edited row returns the
				' query's columns with no rows.
				If acctGUID = Guid.Empty OrElse multipleRows Then dt.Clear()

				Return dt
			End Function
		End Class

#End Region

	End Class

End Namespace
