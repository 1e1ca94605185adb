/*
 * Describes one database source named WorkOrderListViewExpanded in three parts. SchemaName hands
 * out its name and column names as plain strings, either bare or prefixed with the source name.
 * DTOBasic is the row shape: each column is a property that carries matching Column attributes for
 * two mapping layers. Query binds the shared CommonQuery base to DTOBasic. No state is shared
 * between the types. What keeps them consistent is that the same literal names appear in the
 * SchemaName methods, the class-level TableOrView/TableName attributes and every property
 * attribute.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.WorkOrderListViewExpanded
{
    /// <summary>
    /// Holds no fields, so each method returns the same string on every call and any number of
    /// instances can be created freely. Every column string here is character-for-character the
    /// name used in the matching DTOBasic Column attributes. That match is what makes a query
    /// written with these strings fill the right properties.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare source name, the same literal used in DTOBasic's TableOrView and
        /// TableName attributes. Renaming the source means changing those three places together.
        /// </summary>
        public string TableOrViewName() 
        {
            return "WorkOrderListViewExpanded";
        }
        /// <summary>
        /// Every Fn method follows this pattern. With the default false, the bare column comes back
        /// ("GUID"). With true, the source name and a dot are prepended
        /// ("WorkOrderListViewExpanded.GUID"), which tells this GUID apart from another joined
        /// source's GUID in the same SQL statement.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The prefix is its own literal in every method rather than a call to TableOrViewName,
            // so renaming the source means editing each Fn method as well.
            string result = "GUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// The column keeps its underscores while the property drops them. FnOrderNumber() gives
        /// "Order_Number", the exact name on DTOBasic.OrderNumber's Column attributes, not the
        /// property name.
        /// </summary>
        public string FnOrderNumber(bool includeTableName = false)
        {
            string result = "Order_Number";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// FnAlternateOrderNumber(true) yields "WorkOrderListViewExpanded.Alternate_Order_Number".
        /// </summary>
        public string FnAlternateOrderNumber(bool includeTableName = false)
        {
            string result = "Alternate_Order_Number";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Names the column behind DTOBasic.OpenDate, a nullable DateTime, so a filter built on
        /// this name may meet rows where the value is null.
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            string result = "Open_Date";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Like Open_Date, this backs a nullable DateTime property (DueDate).
        /// </summary>
        public string FnDueDate(bool includeTableName = false)
        {
            string result = "Due_Date";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs the nullable CloseDate property. Qualified, it reads
        /// "WorkOrderListViewExpanded.Close_Date".
        /// </summary>
        public string FnCloseDate(bool includeTableName = false)
        {
            string result = "Close_Date";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs TotalHoursOpen, which is mapped as a nullable decimal rather than an integer
        /// count.
        /// </summary>
        public string FnTotalHoursOpen(bool includeTableName = false)
        {
            string result = "Total_Hours_Open";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs TotalHoursPastDue, also a nullable decimal.
        /// </summary>
        public string FnTotalHoursPastDue(bool includeTableName = false)
        {
            string result = "Total_Hours_Past_Due";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// This column has no underscore before GUID, while Created_by_User_GUID does. The spelling
        /// is not regular, so callers should use these methods rather than derive names from
        /// property names.
        /// </summary>
        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            string result = "WorkFlowGUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Returns "Work_Order_Category", which maps to a string property.
        /// </summary>
        public string FnWorkOrderCategory(bool includeTableName = false)
        {
            string result = "Work_Order_Category";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Work_Center_Name is a text column. The identifier for the same work center, if one is
        /// present, comes from FnWorkCenterGUID.
        /// </summary>
        public string FnWorkCenterName(bool includeTableName = false)
        {
            string result = "Work_Center_Name";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Keeps the lower-case "by" of the column. The property is spelled CreatedbyUserGUID to
        /// match, so searching for "CreatedBy" will not find either.
        /// </summary>
        public string FnCreatedbyUserGUID(bool includeTableName = false)
        {
            string result = "Created_by_User_GUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs CurrentStatus, which DTOBasic types as a non-nullable byte.
        /// </summary>
        public string FnCurrentStatus(bool includeTableName = false)
        {
            string result = "Current_Status";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs SiteGUID, the one link column mapped as a non-nullable Guid. Every other *GUID
        /// link in the class except the row's own GUID is nullable.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = "SiteGUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs the nullable SwitchGUID. The readable switch name comes from FnSwitchName.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string result = "SwitchGUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs the nullable BuildingGUID. The matching text column is Building_Name.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string result = "BuildingGUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs the nullable OrganizationGUID, paired with Organization_Name further down.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string result = "OrganizationGUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs the nullable SubscriberGUID. Subscriber names are split into the separate
        /// Subscriber_Last_Name and Subscriber_First_Name columns.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string result = "SubscriberGUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs the nullable AccountGUID, alongside the Account_Number text column.
        /// </summary>
        public string FnAccountGUID(bool includeTableName = false)
        {
            string result = "AccountGUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Contact_Name and Contact_Phone are both plain string columns.
        /// </summary>
        public string FnContactName(bool includeTableName = false)
        {
            string result = "Contact_Name";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnContactPhone(bool includeTableName = false)
        {
            string result = "Contact_Phone";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// No underscores here, unlike Assigned_User. Both names are kept exactly as the source
        /// spells them.
        /// </summary>
        public string FnSentToUserGUID(bool includeTableName = false)
        {
            string result = "SentToUserGUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs the nullable WorkCenterGUID, separate from the Work_Center_Name text column.
        /// </summary>
        public string FnWorkCenterGUID(bool includeTableName = false)
        {
            string result = "WorkCenterGUID";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Backs IsTroubleTicket, a nullable bool, so the column can hold true, false or null.
        /// </summary>
        public string FnIsTroubleTicket(bool includeTableName = false)
        {
            string result = "IsTroubleTicket";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Returns the abbreviated "Resource_Mgr" exactly as the column is spelled.
        /// </summary>
        public string FnResourceMgr(bool includeTableName = false)
        {
            string result = "Resource_Mgr";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnTelephoneControlOfficerGroup(bool includeTableName = false)
        {
            string result = "Telephone_Control_Officer_Group";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Assigned_User is a string column, distinct from the SentToUserGUID and
        /// Created_by_User_GUID identifier columns.
        /// </summary>
        public string FnAssignedUser(bool includeTableName = false)
        {
            string result = "Assigned_User";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Returns "Description". Qualified, it becomes "WorkOrderListViewExpanded.Description".
        /// </summary>
        public string FnDescription(bool includeTableName = false)
        {
            string result = "Description";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnPortalRequest(bool includeTableName = false)
        {
            string result = "Portal_Request";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// "Site" is a separate string column from "SiteGUID". Picking the wrong method filters
        /// text against an identifier or the reverse.
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string result = "Site";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnBuildingName(bool includeTableName = false)
        {
            string result = "Building_Name";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnSwitchName(bool includeTableName = false)
        {
            string result = "Switch_Name";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrganizationName(bool includeTableName = false)
        {
            string result = "Organization_Name";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Last name is listed before first name here and in DTOBasic. Order does not affect
        /// mapping, which goes by name.
        /// </summary>
        public string FnSubscriberLastName(bool includeTableName = false)
        {
            string result = "Subscriber_Last_Name";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnSubscriberFirstName(bool includeTableName = false)
        {
            string result = "Subscriber_First_Name";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// WorkFlow_Name keeps the capital F of WorkFlowGUID but adds an underscore.
        /// </summary>
        public string FnWorkFlowName(bool includeTableName = false)
        {
            string result = "WorkFlow_Name";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// User_Name is a string column, separate from the Assigned_User column.
        /// </summary>
        public string FnUserName(bool includeTableName = false)
        {
            string result = "User_Name";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnAccountNumber(bool includeTableName = false)
        {
            string result = "Account_Number";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Starts a run of thirty numbered columns, Misc_1 through Misc_30. The number follows the
        /// underscore directly with no zero padding, so number 1 gives "Order_Trouble_Misc_1", not
        /// "..._01". No Misc_0 or Misc_31 method exists.
        /// </summary>
        public string FnOrderTroubleMisc1(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_1";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc2(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_2";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc3(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_3";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc4(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_4";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc5(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_5";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc6(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_6";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc7(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_7";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc8(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_8";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc9(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_9";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// The first two-digit entry: FnOrderTroubleMisc10() returns "Order_Trouble_Misc_10".
        /// </summary>
        public string FnOrderTroubleMisc10(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_10";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc11(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_11";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc12(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_12";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc13(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_13";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc14(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_14";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc15(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_15";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc16(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_16";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc17(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_17";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc18(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_18";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc19(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_19";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc20(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_20";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc21(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_21";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc22(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_22";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc23(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_23";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc24(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_24";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc25(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_25";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc26(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_26";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc27(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_27";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc28(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_28";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        public string FnOrderTroubleMisc29(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_29";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
        /// <summary>
        /// Last of the numbered run. FnOrderTroubleMisc30(true) returns
        /// "WorkOrderListViewExpanded.Order_Trouble_Misc_30".
        /// </summary>
        public string FnOrderTroubleMisc30(bool includeTableName = false)
        {
            string result = "Order_Trouble_Misc_30";
            if (includeTableName)
                result = "WorkOrderListViewExpanded." + result;
            return result;
        }
    }


	/// <summary>
	/// WorkOrderListViewExpanded
	/// </summary>
	[Serializable]
	[TableOrView("WorkOrderListViewExpanded")]
	[Unique.Lib.NPoco.TableName("WorkOrderListViewExpanded")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Every property carries two Column attributes with the same name, one read by the NPoco
		/// layer and one by the reflection utility, so a new column needs both plus an Fn method in
		/// SchemaName. Under NPoco's ExplicitColumns rule, only members with its Column attribute
		/// are mapped. GUID is a non-nullable Guid, so a new instance starts at Guid.Empty until it
		/// is set.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get; set; }

		/// <summary>
		/// Reference-typed string, so a null column value can be held as null here.
		/// </summary>
		[Unique.Lib.NPoco.Column("Order_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Number")]
		public string OrderNumber { get; set; }

		[Unique.Lib.NPoco.Column("Alternate_Order_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Alternate_Order_Number")]
		public string AlternateOrderNumber { get; set; }

		/// <summary>
		/// Nullable DateTime: a new DTOBasic has OpenDate null rather than DateTime.MinValue.
		/// </summary>
		[Unique.Lib.NPoco.Column("Open_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Open_Date")]
		public DateTime? OpenDate { get; set; }

		/// <summary>
		/// Nullable, like OpenDate.
		/// </summary>
		[Unique.Lib.NPoco.Column("Due_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Due_Date")]
		public DateTime? DueDate { get; set; }

		/// <summary>
		/// Nullable, so a missing close date stays null rather than becoming a default date.
		/// </summary>
		[Unique.Lib.NPoco.Column("Close_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Close_Date")]
		public DateTime? CloseDate { get; set; }

		/// <summary>
		/// Nullable decimal: a new instance holds null rather than 0, so "no value" and "zero
		/// hours" stay distinct.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_Hours_Open")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Hours_Open")]
		public decimal? TotalHoursOpen { get; set; }

		/// <summary>
		/// Nullable decimal, like TotalHoursOpen.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_Hours_Past_Due")]
		[Unique.Utilities.DTO.Reflection.Column("Total_Hours_Past_Due")]
		public decimal? TotalHoursPastDue { get; set; }

		/// <summary>
		/// Nullable Guid. Its column name has no underscore, unlike Created_by_User_GUID below.
		/// </summary>
		[Unique.Lib.NPoco.Column("WorkFlowGUID")]
		[Unique.Utilities.DTO.Reflection.Column("WorkFlowGUID")]
		public Guid? WorkFlowGUID { get; set; }

		[Unique.Lib.NPoco.Column("Work_Order_Category")]
		[Unique.Utilities.DTO.Reflection.Column("Work_Order_Category")]
		public string WorkOrderCategory { get; set; }

		[Unique.Lib.NPoco.Column("Work_Center_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Work_Center_Name")]
		public string WorkCenterName { get; set; }

		/// <summary>
		/// Property spelling follows the column's lower-case "by". Nullable, so it can be absent.
		/// </summary>
		[Unique.Lib.NPoco.Column("Created_by_User_GUID")]
        [Unique.Utilities.DTO.Reflection.Column("Created_by_User_GUID")]
        public Guid? CreatedbyUserGUID { get; set; }

        /// <summary>
        /// Non-nullable byte, holding 0 to 255. A freshly constructed instance reports 0, which
        /// cannot be told apart from a stored 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("Current_Status")]
        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        public byte CurrentStatus { get; set; }

        /// <summary>
        /// Non-nullable Guid, unlike the other link properties. An unset instance holds Guid.Empty
        /// rather than null.
        /// </summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        /// <summary>
        /// Nullable Guid, so a row without a switch link is represented as null.
        /// </summary>
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

		/// <summary>
		/// Nullable, like the other optional links.
		/// </summary>
		[Unique.Lib.NPoco.Column("BuildingGUID")]
		[Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
		public Guid? BuildingGUID { get; set; }

		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }

		/// <summary>
		/// Nullable Guid. The names for this link are in SubscriberLastName and
		/// SubscriberFirstName.
		/// </summary>
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		[Unique.Lib.NPoco.Column("AccountGUID")]
		[Unique.Utilities.DTO.Reflection.Column("AccountGUID")]
		public Guid? AccountGUID { get; set; }

		[Unique.Lib.NPoco.Column("Contact_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Contact_Name")]
		public string ContactName { get; set; }

		[Unique.Lib.NPoco.Column("Contact_Phone")]
		[Unique.Utilities.DTO.Reflection.Column("Contact_Phone")]
		public string ContactPhone { get; set; }

		/// <summary>
		/// Nullable Guid, separate from the AssignedUser string.
		/// </summary>
		[Unique.Lib.NPoco.Column("SentToUserGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SentToUserGUID")]
		public Guid? SentToUserGUID { get; set; }

		[Unique.Lib.NPoco.Column("WorkCenterGUID")]
		[Unique.Utilities.DTO.Reflection.Column("WorkCenterGUID")]
		public Guid? WorkCenterGUID { get; set; }

		/// <summary>
		/// Nullable bool with three states. Callers testing it need to handle null as well as true
		/// and false, for example with == true.
		/// </summary>
		[Unique.Lib.NPoco.Column("IsTroubleTicket")]
		[Unique.Utilities.DTO.Reflection.Column("IsTroubleTicket")]
		public bool? IsTroubleTicket { get; set; }

		/// <summary>
		/// Plain string column.
		/// </summary>
		[Unique.Lib.NPoco.Column("Resource_Mgr")]
		[Unique.Utilities.DTO.Reflection.Column("Resource_Mgr")]
		public string ResourceMgr { get; set; }

		/// <summary>
		/// Plain string column.
		/// </summary>
		[Unique.Lib.NPoco.Column("Telephone_Control_Officer_Group")]
		[Unique.Utilities.DTO.Reflection.Column("Telephone_Control_Officer_Group")]
		public string TelephoneControlOfficerGroup { get; set; }

		[Unique.Lib.NPoco.Column("Assigned_User")]
		[Unique.Utilities.DTO.Reflection.Column("Assigned_User")]
		public string AssignedUser { get; set; }

		/// <summary>
		/// String column.
		/// </summary>
		[Unique.Lib.NPoco.Column("Description")]
		[Unique.Utilities.DTO.Reflection.Column("Description")]
		public string Description { get; set; }

		/// <summary>
		/// Plain string column. No type other than string is applied to its value here.
		/// </summary>
		[Unique.Lib.NPoco.Column("Portal_Request")]
		[Unique.Utilities.DTO.Reflection.Column("Portal_Request")]
		public string PortalRequest { get; set; }

		/// <summary>
		/// Text column. The identifier is the separate SiteGUID property above.
		/// </summary>
		[Unique.Lib.NPoco.Column("Site")]
		[Unique.Utilities.DTO.Reflection.Column("Site")]
		public string Site { get; set; }

		[Unique.Lib.NPoco.Column("Building_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Building_Name")]
		public string BuildingName { get; set; }

		[Unique.Lib.NPoco.Column("Switch_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
		public string SwitchName { get; set; }

		[Unique.Lib.NPoco.Column("Organization_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
		public string OrganizationName { get; set; }

		/// <summary>
		/// Both name parts are separate strings, and either may be null independently.
		/// </summary>
		[Unique.Lib.NPoco.Column("Subscriber_Last_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Subscriber_Last_Name")]
		public string SubscriberLastName { get; set; }

		[Unique.Lib.NPoco.Column("Subscriber_First_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Subscriber_First_Name")]
		public string SubscriberFirstName { get; set; }

		/// <summary>
		/// Text counterpart of WorkFlowGUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("WorkFlow_Name")]
		[Unique.Utilities.DTO.Reflection.Column("WorkFlow_Name")]
		public string WorkFlowName { get; set; }

		[Unique.Lib.NPoco.Column("User_Name")]
		[Unique.Utilities.DTO.Reflection.Column("User_Name")]
		public string UserName { get; set; }

		/// <summary>
		/// Text counterpart of AccountGUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("Account_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Account_Number")]
		public string AccountNumber { get; set; }

		/// <summary>
		/// First of thirty string properties, OrderTroubleMisc1 to OrderTroubleMisc30. Each maps to
		/// the column with the same number, for example OrderTroubleMisc1 to
		/// "Order_Trouble_Misc_1".
		/// </summary>
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_1")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_1")]
		public string OrderTroubleMisc1 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_2")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_2")]
		public string OrderTroubleMisc2 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_3")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_3")]
		public string OrderTroubleMisc3 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_4")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_4")]
		public string OrderTroubleMisc4 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_5")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_5")]
		public string OrderTroubleMisc5 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_6")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_6")]
		public string OrderTroubleMisc6 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_7")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_7")]
		public string OrderTroubleMisc7 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_8")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_8")]
		public string OrderTroubleMisc8 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_9")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_9")]
		public string OrderTroubleMisc9 { get; set; }

		/// <summary>
		/// The two-digit properties map without padding: OrderTroubleMisc10 reads
		/// "Order_Trouble_Misc_10".
		/// </summary>
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_10")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_10")]
		public string OrderTroubleMisc10 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_11")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_11")]
		public string OrderTroubleMisc11 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_12")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_12")]
		public string OrderTroubleMisc12 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_13")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_13")]
		public string OrderTroubleMisc13 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_14")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_14")]
		public string OrderTroubleMisc14 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_15")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_15")]
		public string OrderTroubleMisc15 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_16")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_16")]
		public string OrderTroubleMisc16 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_17")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_17")]
		public string OrderTroubleMisc17 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_18")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_18")]
		public string OrderTroubleMisc18 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_19")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_19")]
		public string OrderTroubleMisc19 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_20")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_20")]
		public string OrderTroubleMisc20 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_21")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_21")]
		public string OrderTroubleMisc21 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_22")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_22")]
		public string OrderTroubleMisc22 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_23")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_23")]
		public string OrderTroubleMisc23 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_24")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_24")]
		public string OrderTroubleMisc24 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_25")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_25")]
		public string OrderTroubleMisc25 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_26")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_26")]
		public string OrderTroubleMisc26 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_27")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_27")]
		public string OrderTroubleMisc27 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_28")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_28")]
		public string OrderTroubleMisc28 { get; set; }

		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_29")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_29")]
		public string OrderTroubleMisc29 { get; set; }

		/// <summary>
		/// Last numbered property. Its column matches SchemaName.FnOrderTroubleMisc30.
		/// </summary>
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_30")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_30")]
		public string OrderTroubleMisc30 { get; set; }

		/// <summary>
		/// Returns a shallow memberwise copy of the current object. Every property is a value type
		/// (Guid, DateTime, decimal, byte, bool, or their nullable forms) or an immutable string.
		/// So, for example, setting copy.OrderNumber = "X" or copy.CurrentStatus = 2 replaces only
		/// the copy's value and leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone keeps the runtime type, so on a subclass instance the result is that
			// subclass, returned typed as DTOBasic. Constructors do not run for the copy.
			return ((DTOBasic)(this.MemberwiseClone()));
		}
	}

    /// <summary>
    /// Binds the generic CommonQuery base to DTOBasic and adds no members of its own, so all of its
    /// behavior comes from the base class.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
        
    }
}
