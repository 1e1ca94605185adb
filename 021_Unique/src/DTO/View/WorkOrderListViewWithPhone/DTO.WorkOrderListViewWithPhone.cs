/*
 * Describes one row of the WorkOrderListViewWithPhone view in three parts that must stay in step.
 * SchemaName returns each column name as a string, either bare or prefixed with the view name.
 * DTOBasic holds one property per column, and attributes tie each property to that same column
 * name. Query is an empty subclass that closes CommonQuery over DTOBasic. The only link among the
 * three is the repeated view and column literals, so a rename must be made in the SchemaName
 * method and in both attributes on the matching property. SchemaName keeps no state, so its
 * methods can be called in any order on any instance.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.WorkOrderListViewWithPhone
{
   /// <summary>
   /// Holds no fields, and every method builds its result from literals. Two calls with the same
   /// argument therefore always return equal strings, whichever instance is used. The view name
   /// appears once in TableOrViewName and again inside each column method, so changing the view
   /// name means editing every one of them.
   /// </summary>
   public class SchemaName
    {
       /// <summary>
       /// Returns the bare view name with no schema or quoting. It must match the string passed to
       /// both class-level attributes on DTOBasic.
       /// </summary>
       public string TableOrViewName() { return "WorkOrderListViewWithPhone"; }
       /// <summary>
       /// Every Fn method has this shape: start from the column name, and only when
       /// includeTableName is true, prepend the view name and a dot. For example, FnGUID() returns
       /// "GUID", while FnGUID(true) returns "WorkOrderListViewWithPhone.GUID". The qualified form
       /// keeps a column distinct where another joined source has the same name. No quoting or
       /// escaping is added.
       /// </summary>
       public string FnGUID(bool includeTableName = false) { string o = "GUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// The column name uses underscores, while the method and property names drop them.
       /// FnOrderNumber returns "Order_Number", the same string that the OrderNumber property's
       /// attributes carry.
       /// </summary>
       public string FnOrderNumber(bool includeTableName = false) { string o = "Order_Number"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// "Alternate_Order_Number" is a column separate from Order_Number, and each maps to its own
       /// string property.
       /// </summary>
       public string FnAlternateOrderNumber(bool includeTableName = false) { string o = "Alternate_Order_Number"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOpenDate(bool includeTableName = false) { string o = "Open_Date"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnDueDate(bool includeTableName = false) { string o = "Due_Date"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// Not to be confused with FnContactPhone further down: the two return different columns,
       /// "Phone_Number" and "Contact_Phone".
       /// </summary>
       public string FnPhoneNumber(bool includeTableName = false) { string o = "Phone_Number"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnWorkOrderCategory(bool includeTableName = false) { string o = "Work_Order_Category"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnCloseDate(bool includeTableName = false) { string o = "Close_Date"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// The prefix is joined to a local variable at call time rather than stored, so each call
       /// with includeTableName true builds a new string.
       /// </summary>
       public string FnTotalHoursOpen(bool includeTableName = false) { string o = "Total_Hours_Open"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnTotalHoursPastDue(bool includeTableName = false) { string o = "Total_Hours_Past_Due"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// Unlike most columns, this GUID-suffixed name has no underscore: compare "WorkFlowGUID"
       /// with "Created_by_User_GUID" two methods below. Copy column names exactly instead of
       /// inferring them from the method name.
       /// </summary>
       public string FnWorkFlowGUID(bool includeTableName = false) { string o = "WorkFlowGUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnWorkCenterName(bool includeTableName = false) { string o = "Work_Center_Name"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// The lower-case "by" is kept as is in both the method name and "Created_by_User_GUID". The
       /// returned string must match the column attributes on CreatedbyUserGUID character for
       /// character.
       /// </summary>
       public string FnCreatedbyUserGUID(bool includeTableName = false) { string o = "Created_by_User_GUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnCurrentStatus(bool includeTableName = false) { string o = "Current_Status"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnSiteGUID(bool includeTableName = false) { string o = "SiteGUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnSwitchGUID(bool includeTableName = false) { string o = "SwitchGUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnBuildingGUID(bool includeTableName = false) { string o = "BuildingGUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// The key columns from SiteGUID to AccountGUID follow the same pattern, with no underscore
       /// and "GUID" in capitals. For example, FnOrganizationGUID(true) gives
       /// "WorkOrderListViewWithPhone.OrganizationGUID".
       /// </summary>
       public string FnOrganizationGUID(bool includeTableName = false) { string o = "OrganizationGUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnSubscriberGUID(bool includeTableName = false) { string o = "SubscriberGUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnAccountGUID(bool includeTableName = false) { string o = "AccountGUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnContactName(bool includeTableName = false) { string o = "Contact_Name"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnContactPhone(bool includeTableName = false) { string o = "Contact_Phone"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnSentToUserGUID(bool includeTableName = false) { string o = "SentToUserGUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnWorkCenterGUID(bool includeTableName = false) { string o = "WorkCenterGUID"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// IsTroubleTicket has no underscores, although neighbours such as Work_Center_Name and
       /// Work_Flow_Name do.
       /// </summary>
       public string FnIsTroubleTicket(bool includeTableName = false) { string o = "IsTroubleTicket"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnLastActivityDate(bool includeTableName = false) { string o = "LastActivityDate"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnWorkFlowName(bool includeTableName = false) { string o = "Work_Flow_Name"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnUserName(bool includeTableName = false) { string o = "User_Name"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// Returns the short bare name "Site". Passing true gives "WorkOrderListViewWithPhone.Site",
       /// which keeps it apart from any Site column in another joined source.
       /// </summary>
       public string FnSite(bool includeTableName = false) { string o = "Site"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnSwitchName(bool includeTableName = false) { string o = "Switch_Name"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnBuildingName(bool includeTableName = false) { string o = "Building_Name"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrganizationName(bool includeTableName = false) { string o = "Organization_Name"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// Last name precedes first name both here and in the DTO properties. Member order has no
       /// effect on which column each method returns.
       /// </summary>
       public string FnSubscriberLastName(bool includeTableName = false) { string o = "Subscriber_Last_Name"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnSubscriberFirstName(bool includeTableName = false) { string o = "Subscriber_First_Name"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnAccountNumber(bool includeTableName = false) { string o = "Account_Number"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// The thirty Order_Trouble_Misc methods differ only in their trailing number, 1 through 30.
       /// For example, FnOrderTroubleMisc7(true) yields
       /// "WorkOrderListViewWithPhone.Order_Trouble_Misc_7". Each one has a string property of the
       /// same number on DTOBasic.
       /// </summary>
       public string FnOrderTroubleMisc1(bool includeTableName = false) { string o = "Order_Trouble_Misc_1"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc2(bool includeTableName = false) { string o = "Order_Trouble_Misc_2"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc3(bool includeTableName = false) { string o = "Order_Trouble_Misc_3"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc4(bool includeTableName = false) { string o = "Order_Trouble_Misc_4"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc5(bool includeTableName = false) { string o = "Order_Trouble_Misc_5"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc6(bool includeTableName = false) { string o = "Order_Trouble_Misc_6"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc7(bool includeTableName = false) { string o = "Order_Trouble_Misc_7"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc8(bool includeTableName = false) { string o = "Order_Trouble_Misc_8"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc9(bool includeTableName = false) { string o = "Order_Trouble_Misc_9"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc10(bool includeTableName = false) { string o = "Order_Trouble_Misc_10"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc11(bool includeTableName = false) { string o = "Order_Trouble_Misc_11"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc12(bool includeTableName = false) { string o = "Order_Trouble_Misc_12"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc13(bool includeTableName = false) { string o = "Order_Trouble_Misc_13"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc14(bool includeTableName = false) { string o = "Order_Trouble_Misc_14"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc15(bool includeTableName = false) { string o = "Order_Trouble_Misc_15"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc16(bool includeTableName = false) { string o = "Order_Trouble_Misc_16"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc17(bool includeTableName = false) { string o = "Order_Trouble_Misc_17"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc18(bool includeTableName = false) { string o = "Order_Trouble_Misc_18"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc19(bool includeTableName = false) { string o = "Order_Trouble_Misc_19"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc20(bool includeTableName = false) { string o = "Order_Trouble_Misc_20"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc21(bool includeTableName = false) { string o = "Order_Trouble_Misc_21"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc22(bool includeTableName = false) { string o = "Order_Trouble_Misc_22"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc23(bool includeTableName = false) { string o = "Order_Trouble_Misc_23"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc24(bool includeTableName = false) { string o = "Order_Trouble_Misc_24"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc25(bool includeTableName = false) { string o = "Order_Trouble_Misc_25"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc26(bool includeTableName = false) { string o = "Order_Trouble_Misc_26"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc27(bool includeTableName = false) { string o = "Order_Trouble_Misc_27"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc28(bool includeTableName = false) { string o = "Order_Trouble_Misc_28"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       public string FnOrderTroubleMisc29(bool includeTableName = false) { string o = "Order_Trouble_Misc_29"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
       /// <summary>
       /// Last of the numbered columns. A thirty-first would need a new method here and a new
       /// attributed property on DTOBasic, because nothing generates either from a count.
       /// </summary>
       public string FnOrderTroubleMisc30(bool includeTableName = false) { string o = "Order_Trouble_Misc_30"; if (includeTableName) { o = "WorkOrderListViewWithPhone." + o; } return o; }
    }

    #region Basic DTO
    /// <summary>
    /// The class-level attributes name the view for both attribute families. In NPoco's scheme,
    /// ExplicitColumns means only properties carrying its Column attribute are mapped, and that
    /// attribute supplies the column name used in place of the property name. Every property type
    /// is a Guid, DateTime, decimal, byte, bool, one of their nullable forms, or a string.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("WorkOrderListViewWithPhone")]
    [TableName("WorkOrderListViewWithPhone")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
 		/// <summary>
 		/// Each property carries two Column attributes, one from each imported namespace. Both are
 		/// fully qualified because the using directives bring a Column type into scope from each
 		/// namespace, which would make the bare name ambiguous. Both attributes must carry the same
 		/// string as the matching SchemaName method.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
 		/// <summary>
 		/// String properties like this one start as null on a new instance and stay null unless
 		/// assigned.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("Order_Number")]
        [Unique.Lib.NPoco.Column("Order_Number")]
        public string OrderNumber { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Alternate_Order_Number")]
        [Unique.Lib.NPoco.Column("Alternate_Order_Number")]
        public string AlternateOrderNumber { get; set; }
 		/// <summary>
 		/// The dates are nullable, so a missing open, due, close or last-activity date is null
 		/// rather than a placeholder date. Callers must check HasValue before reading Value.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")]
        public System.Nullable<System.DateTime> OpenDate { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
        public System.Nullable<System.DateTime> DueDate { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Phone_Number")]
        [Unique.Lib.NPoco.Column("Phone_Number")]
        public string PhoneNumber { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Work_Order_Category")]
        [Unique.Lib.NPoco.Column("Work_Order_Category")]
        public string WorkOrderCategory { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")]
        public System.Nullable<System.DateTime> CloseDate { get; set; }
 		/// <summary>
 		/// The hour totals are nullable decimals read from the view. No code here computes them
 		/// from OpenDate, DueDate or CloseDate.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("Total_Hours_Open")]
        [Unique.Lib.NPoco.Column("Total_Hours_Open")]
        public System.Nullable<decimal> TotalHoursOpen { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Total_Hours_Past_Due")]
        [Unique.Lib.NPoco.Column("Total_Hours_Past_Due")]
        public System.Nullable<decimal> TotalHoursPastDue { get; set; }
 		/// <summary>
 		/// Most GUID-valued properties are nullable. Only GUID and SiteGUID are plain Guid, so
 		/// those two always hold some value once the object exists.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("WorkFlowGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowGUID")]
        public System.Nullable<System.Guid> WorkFlowGUID { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Work_Center_Name")]
        [Unique.Lib.NPoco.Column("Work_Center_Name")]
        public string WorkCenterName { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Created_by_User_GUID")]
        [Unique.Lib.NPoco.Column("Created_by_User_GUID")]
        public System.Nullable<System.Guid> CreatedbyUserGUID { get; set; }
 		/// <summary>
 		/// CurrentStatus is a non-nullable byte, so it holds only 0 to 255 and has no null state.
 		/// This code defines no names for its values.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        [Unique.Lib.NPoco.Column("Current_Status")]
        public byte CurrentStatus { get; set; }
 		/// <summary>
 		/// SiteGUID is non-nullable, unlike the switch, building, organization, subscriber and
 		/// account keys that follow.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Nullable<System.Guid> SwitchGUID { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        public System.Nullable<System.Guid> BuildingGUID { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Nullable<System.Guid> OrganizationGUID { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public System.Nullable<System.Guid> SubscriberGUID { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("AccountGUID")]
        [Unique.Lib.NPoco.Column("AccountGUID")]
        public System.Nullable<System.Guid> AccountGUID { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Contact_Name")]
        [Unique.Lib.NPoco.Column("Contact_Name")]
        public string ContactName { get; set; }
 		/// <summary>
 		/// ContactPhone and PhoneNumber are separate string columns. Neither is parsed or formatted
 		/// here, so each holds whatever text was read into it.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("Contact_Phone")]
        [Unique.Lib.NPoco.Column("Contact_Phone")]
        public string ContactPhone { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("SentToUserGUID")]
        [Unique.Lib.NPoco.Column("SentToUserGUID")]
        public System.Nullable<System.Guid> SentToUserGUID { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("WorkCenterGUID")]
        [Unique.Lib.NPoco.Column("WorkCenterGUID")]
        public System.Nullable<System.Guid> WorkCenterGUID { get; set; }
 		/// <summary>
 		/// Three-valued: true, false or null. A test such as IsTroubleTicket == true treats null as
 		/// false, while reading .Value throws InvalidOperationException when the property is null.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("IsTroubleTicket")]
        [Unique.Lib.NPoco.Column("IsTroubleTicket")]
        public System.Nullable<bool> IsTroubleTicket { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("LastActivityDate")]
        [Unique.Lib.NPoco.Column("LastActivityDate")]
        public System.Nullable<System.DateTime> LastActivityDate { get; set; }
 		/// <summary>
 		/// The name columns from here to AccountNumber sit beside their key columns above; for
 		/// example, WorkFlowName pairs with WorkFlowGUID. Each is an independent string with no
 		/// link to its key in this code.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("Work_Flow_Name")]
        [Unique.Lib.NPoco.Column("Work_Flow_Name")]
        public string WorkFlowName { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("User_Name")]
        [Unique.Lib.NPoco.Column("User_Name")]
        public string UserName { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public string Site { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Switch_Name")]
        [Unique.Lib.NPoco.Column("Switch_Name")]
        public string SwitchName { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Building_Name")]
        [Unique.Lib.NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }
 		/// <summary>
 		/// Subscriber names are split across two columns, and no combined full-name property exists
 		/// here, so callers join them themselves.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("Subscriber_Last_Name")]
        [Unique.Lib.NPoco.Column("Subscriber_Last_Name")]
        public string SubscriberLastName { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Subscriber_First_Name")]
        [Unique.Lib.NPoco.Column("Subscriber_First_Name")]
        public string SubscriberFirstName { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
 		/// <summary>
 		/// The thirty miscellaneous string properties run 1 through 30 in step with the SchemaName
 		/// methods of the same number. Each property and its method must carry the same column
 		/// string.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_1")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_1")]
        public string OrderTroubleMisc1 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_2")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_2")]
        public string OrderTroubleMisc2 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_3")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_3")]
        public string OrderTroubleMisc3 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_4")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_4")]
        public string OrderTroubleMisc4 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_5")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_5")]
        public string OrderTroubleMisc5 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_6")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_6")]
        public string OrderTroubleMisc6 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_7")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_7")]
        public string OrderTroubleMisc7 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_8")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_8")]
        public string OrderTroubleMisc8 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_9")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_9")]
        public string OrderTroubleMisc9 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_10")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_10")]
        public string OrderTroubleMisc10 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_11")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_11")]
        public string OrderTroubleMisc11 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_12")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_12")]
        public string OrderTroubleMisc12 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_13")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_13")]
        public string OrderTroubleMisc13 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_14")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_14")]
        public string OrderTroubleMisc14 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_15")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_15")]
        public string OrderTroubleMisc15 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_16")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_16")]
        public string OrderTroubleMisc16 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_17")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_17")]
        public string OrderTroubleMisc17 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_18")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_18")]
        public string OrderTroubleMisc18 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_19")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_19")]
        public string OrderTroubleMisc19 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_20")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_20")]
        public string OrderTroubleMisc20 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_21")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_21")]
        public string OrderTroubleMisc21 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_22")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_22")]
        public string OrderTroubleMisc22 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_23")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_23")]
        public string OrderTroubleMisc23 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_24")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_24")]
        public string OrderTroubleMisc24 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_25")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_25")]
        public string OrderTroubleMisc25 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_26")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_26")]
        public string OrderTroubleMisc26 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_27")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_27")]
        public string OrderTroubleMisc27 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_28")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_28")]
        public string OrderTroubleMisc28 { get; set; }
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_29")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_29")]
        public string OrderTroubleMisc29 { get; set; }
 		/// <summary>
 		/// Last mapped property. Any property added after it needs both Column attributes, because
 		/// under ExplicitColumns an unattributed property is left out of the NPoco mapping.
 		/// </summary>
 		[Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_30")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_30")]
        public string OrderTroubleMisc30 { get; set; }
		
		
		#region Text

        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Every property is a value type or a
        /// string, and strings cannot change in place, so setting a property on the copy leaves the
        /// original unchanged. A mutable reference-type property added later would instead be
        /// shared between the two objects.
        /// </summary>
        public DTOBasic Copy()
        {
            // The cast is needed because MemberwiseClone returns object. It cannot fail, since the
            // clone has the runtime type of this, which is DTOBasic or a subclass of it.
            DTOBasic _DTOobj = (DTOBasic)this.MemberwiseClone();
            return _DTOobj;
        }
		#endregion//Text
    }
	#endregion

    /// <summary>
    /// Adds no members: all of its behaviour is inherited from CommonQuery with the type argument
    /// fixed to DTOBasic. Callers get a concrete, non-generic type to name when querying this view.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {

    }
}
