using Unique;

namespace Unique.DTO.View.WorkOrderListViewWithCircuit
{
	/// <summary>
	/// Column names of the WorkOrderListViewWithCircuit view, as compile-time constants. Because
	/// they are constants, they can be used where only constants are allowed, such as attribute
	/// arguments and switch case labels. Each value must match the view's column text exactly, and
	/// the member name is not a reliable guide to it. For example, FdOrderTroubleMisc1 holds
	/// "Order_Trouble_Misc_1", which has an underscore before the digit that the member name lacks.
	/// The same holds for FdCircuitMisc1 to FdCircuitMisc20. SchemaName repeats every value as its
	/// own literal, so a renamed column has to be changed in both classes.
	/// </summary>
	public class SchemaDef
	{
		
			/// <summary>
			/// This and every value below is const, so it is copied into each calling assembly when
			/// that assembly is compiled. After a change, callers built against the old value keep
			/// using it until they are rebuilt.
			/// </summary>
			public const string TableOrViewName= "WorkOrderListViewWithCircuit" ;
			/// <summary>
			/// Bare name with no view prefix. A query that joins another source with its own GUID
			/// column needs the qualified form, which SchemaName.FnGUID(true) returns.
			/// </summary>
			public const string FdGUID = "GUID" ;

			/// <summary>
			/// Order_Number
			/// </summary>
			public const string FdOrderNumber = "Order_Number" ;

			/// <summary>
			/// Alternate_Order_Number
			/// </summary>
			public const string FdAlternateOrderNumber = "Alternate_Order_Number" ;

			/// <summary>
			/// Open_Date
			/// </summary>
			public const string FdOpenDate = "Open_Date" ;

			/// <summary>
			/// Due_Date
			/// </summary>
			public const string FdDueDate = "Due_Date" ;
			public const string FdCircuitName = "Circuit_Name" ;

			/// <summary>
			/// Work_Order_Category
			/// </summary>
			public const string FdWorkOrderCategory = "Work_Order_Category" ;
			public const string FdCloseDate = "Close_Date" ;
			public const string FdTotalHoursOpen = "Total_Hours_Open" ;
			public const string FdTotalHoursPastDue = "Total_Hours_Past_Due" ;
			/// <summary>
			/// Key columns are written run together with no underscores (WorkFlowGUID, SiteGUID),
			/// while name columns use underscores (Work_Flow_Name). Keep each spelling exactly as
			/// the view has it rather than making them uniform.
			/// </summary>
			public const string FdWorkFlowGUID = "WorkFlowGUID" ;
			public const string FdWorkCenterName = "Work_Center_Name" ;

			/// <summary>
			/// Created_by_User_GUID
			/// </summary>
			public const string FdCreatedbyUserGUID = "Created_by_User_GUID" ;
			public const string FdCurrentStatus = "Current_Status" ;
			public const string FdSiteGUID = "SiteGUID" ;
			public const string FdSwitchGUID = "SwitchGUID" ;
			public const string FdBuildingGUID = "BuildingGUID" ;
			public const string FdOrganizationGUID = "OrganizationGUID" ;
			public const string FdSubscriberGUID = "SubscriberGUID" ;
			public const string FdAccountGUID = "AccountGUID" ;
			public const string FdContactName = "Contact_Name" ;
			public const string FdContactPhone = "Contact_Phone" ;

			/// <summary>
			/// SentToUserGUID
			/// </summary>
			public const string FdSentToUserGUID = "SentToUserGUID" ;
			public const string FdWorkCenterGUID = "WorkCenterGUID" ;
			public const string FdIsTroubleTicket = "IsTroubleTicket" ;
			public const string FdWorkFlowName = "Work_Flow_Name" ;
			public const string FdUserName = "User_Name" ;
			/// <summary>
			/// This is the only name column without a _Name suffix. Its key column is SiteGUID.
			/// </summary>
			public const string FdSite = "Site" ;
			public const string FdSwitchName = "Switch_Name" ;
			public const string FdBuildingName = "Building_Name" ;
			public const string FdOrganizationName = "Organization_Name" ;
			public const string FdSubscriberLastName = "Subscriber_Last_Name" ;
			public const string FdSubscriberFirstName = "Subscriber_First_Name" ;
			public const string FdAccountNumber = "Account_Number" ;

			/// <summary>
			/// Order_Trouble_Misc1
			/// </summary>
			public const string FdOrderTroubleMisc1 = "Order_Trouble_Misc_1" ;

			/// <summary>
			/// Order_Trouble_Misc2
			/// </summary>
			public const string FdOrderTroubleMisc2 = "Order_Trouble_Misc_2" ;

			/// <summary>
			/// Order_Trouble_Misc3
			/// </summary>
			public const string FdOrderTroubleMisc3 = "Order_Trouble_Misc_3" ;

			/// <summary>
			/// Order_Trouble_Misc4
			/// </summary>
			public const string FdOrderTroubleMisc4 = "Order_Trouble_Misc_4" ;

			/// <summary>
			/// Order_Trouble_Misc5
			/// </summary>
			public const string FdOrderTroubleMisc5 = "Order_Trouble_Misc_5" ;

			/// <summary>
			/// Order_Trouble_Misc6
			/// </summary>
			public const string FdOrderTroubleMisc6 = "Order_Trouble_Misc_6" ;

			/// <summary>
			/// Order_Trouble_Misc7
			/// </summary>
			public const string FdOrderTroubleMisc7 = "Order_Trouble_Misc_7" ;

			/// <summary>
			/// Order_Trouble_Misc8
			/// </summary>
			public const string FdOrderTroubleMisc8 = "Order_Trouble_Misc_8" ;

			/// <summary>
			/// Order_Trouble_Misc9
			/// </summary>
			public const string FdOrderTroubleMisc9 = "Order_Trouble_Misc_9" ;

			/// <summary>
			/// Order_Trouble_Misc10
			/// </summary>
			public const string FdOrderTroubleMisc10 = "Order_Trouble_Misc_10" ;

			/// <summary>
			/// Order_Trouble_Misc11
			/// </summary>
			public const string FdOrderTroubleMisc11 = "Order_Trouble_Misc_11" ;

			/// <summary>
			/// Order_Trouble_Misc12
			/// </summary>
			public const string FdOrderTroubleMisc12 = "Order_Trouble_Misc_12" ;

			/// <summary>
			/// Order_Trouble_Misc13
			/// </summary>
			public const string FdOrderTroubleMisc13 = "Order_Trouble_Misc_13" ;

			/// <summary>
			/// Order_Trouble_Misc14
			/// </summary>
			public const string FdOrderTroubleMisc14 = "Order_Trouble_Misc_14" ;

			/// <summary>
			/// Order_Trouble_Misc15
			/// </summary>
			public const string FdOrderTroubleMisc15 = "Order_Trouble_Misc_15" ;

			/// <summary>
			/// Order_Trouble_Misc16
			/// </summary>
			public const string FdOrderTroubleMisc16 = "Order_Trouble_Misc_16" ;

			/// <summary>
			/// Order_Trouble_Misc17
			/// </summary>
			public const string FdOrderTroubleMisc17 = "Order_Trouble_Misc_17" ;

			/// <summary>
			/// Order_Trouble_Misc18
			/// </summary>
			public const string FdOrderTroubleMisc18 = "Order_Trouble_Misc_18" ;

			/// <summary>
			/// Order_Trouble_Misc19
			/// </summary>
			public const string FdOrderTroubleMisc19 = "Order_Trouble_Misc_19" ;

			/// <summary>
			/// Order_Trouble_Misc20
			/// </summary>
			public const string FdOrderTroubleMisc20 = "Order_Trouble_Misc_20" ;

			/// <summary>
			/// Order_Trouble_Misc21
			/// </summary>
			public const string FdOrderTroubleMisc21 = "Order_Trouble_Misc_21" ;

			/// <summary>
			/// Order_Trouble_Misc22
			/// </summary>
			public const string FdOrderTroubleMisc22 = "Order_Trouble_Misc_22" ;

			/// <summary>
			/// Order_Trouble_Misc23
			/// </summary>
			public const string FdOrderTroubleMisc23 = "Order_Trouble_Misc_23" ;

			/// <summary>
			/// Order_Trouble_Misc24
			/// </summary>
			public const string FdOrderTroubleMisc24 = "Order_Trouble_Misc_24" ;

			/// <summary>
			/// Order_Trouble_Misc25
			/// </summary>
			public const string FdOrderTroubleMisc25 = "Order_Trouble_Misc_25" ;

			/// <summary>
			/// Order_Trouble_Misc26
			/// </summary>
			public const string FdOrderTroubleMisc26 = "Order_Trouble_Misc_26" ;

			/// <summary>
			/// Order_Trouble_Misc27
			/// </summary>
			public const string FdOrderTroubleMisc27 = "Order_Trouble_Misc_27" ;

			/// <summary>
			/// Order_Trouble_Misc28
			/// </summary>
			public const string FdOrderTroubleMisc28 = "Order_Trouble_Misc_28" ;

			/// <summary>
			/// Order_Trouble_Misc29
			/// </summary>
			public const string FdOrderTroubleMisc29 = "Order_Trouble_Misc_29" ;

			/// <summary>
			/// Order_Trouble_Misc30
			/// </summary>
			public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30" ;

			/// <summary>
			/// Circuit_Misc1
			/// </summary>
			public const string FdCircuitMisc1 = "Circuit_Misc_1" ;

			/// <summary>
			/// Circuit_Misc2
			/// </summary>
			public const string FdCircuitMisc2 = "Circuit_Misc_2" ;

			/// <summary>
			/// Circuit_Misc3
			/// </summary>
			public const string FdCircuitMisc3 = "Circuit_Misc_3" ;

			/// <summary>
			/// Circuit_Misc4
			/// </summary>
			public const string FdCircuitMisc4 = "Circuit_Misc_4" ;

			/// <summary>
			/// Circuit_Misc5
			/// </summary>
			public const string FdCircuitMisc5 = "Circuit_Misc_5" ;

			/// <summary>
			/// Circuit_Misc6
			/// </summary>
			public const string FdCircuitMisc6 = "Circuit_Misc_6" ;

			/// <summary>
			/// Circuit_Misc7
			/// </summary>
			public const string FdCircuitMisc7 = "Circuit_Misc_7" ;

			/// <summary>
			/// Circuit_Misc8
			/// </summary>
			public const string FdCircuitMisc8 = "Circuit_Misc_8" ;

			/// <summary>
			/// Circuit_Misc9
			/// </summary>
			public const string FdCircuitMisc9 = "Circuit_Misc_9" ;

			/// <summary>
			/// Circuit_Misc10
			/// </summary>
			public const string FdCircuitMisc10 = "Circuit_Misc_10" ;

			/// <summary>
			/// Circuit_Misc11
			/// </summary>
			public const string FdCircuitMisc11 = "Circuit_Misc_11" ;

			/// <summary>
			/// Circuit_Misc12
			/// </summary>
			public const string FdCircuitMisc12 = "Circuit_Misc_12" ;

			/// <summary>
			/// Circuit_Misc13
			/// </summary>
			public const string FdCircuitMisc13 = "Circuit_Misc_13" ;

			/// <summary>
			/// Circuit_Misc14
			/// </summary>
			public const string FdCircuitMisc14 = "Circuit_Misc_14" ;

			/// <summary>
			/// Circuit_Misc15
			/// </summary>
			public const string FdCircuitMisc15 = "Circuit_Misc_15" ;

			/// <summary>
			/// Circuit_Misc16
			/// </summary>
			public const string FdCircuitMisc16 = "Circuit_Misc_16" ;

			/// <summary>
			/// Circuit_Misc17
			/// </summary>
			public const string FdCircuitMisc17 = "Circuit_Misc_17" ;

			/// <summary>
			/// Circuit_Misc18
			/// </summary>
			public const string FdCircuitMisc18 = "Circuit_Misc_18" ;

			/// <summary>
			/// Circuit_Misc19
			/// </summary>
			public const string FdCircuitMisc19 = "Circuit_Misc_19" ;

			/// <summary>
			/// Circuit_Misc20
			/// </summary>
			public const string FdCircuitMisc20 = "Circuit_Misc_20" ;
	}
}
