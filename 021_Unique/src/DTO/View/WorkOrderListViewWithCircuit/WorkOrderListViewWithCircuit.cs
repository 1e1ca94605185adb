/*
 * Maps rows of the WorkOrderListViewWithCircuit view onto the DTOBasic class and binds a Query
 * class to it. Each property carries its column name twice, once for the Unique.Utilities
 * reflection layer and once for the Unique.Lib.NPoco mapper, with the same string in both, so both
 * layers resolve a property to the same column. Besides the work order, location, subscriber and
 * account data, the view adds Circuit_Name and twenty Circuit_Misc columns next to thirty
 * Order_Trouble_Misc columns. Copy returns a detached instance, and Query takes all its members
 * from CommonQuery with DTOBasic as the row type.
 */
namespace Unique.DTO.View.WorkOrderListViewWithCircuit
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    
    
    /// <summary>
    /// Serializable covers the whole class, so every property takes part, and each one is a value
    /// type or a string. The view name appears in both TableOrView and TableName and must be
    /// changed in both places.
    /// </summary>
    [Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrView("WorkOrderListViewWithCircuit")]
    [Unique.Lib.NPoco.TableName("WorkOrderListViewWithCircuit")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is a plain Guid, like SiteGUID, while most other GUID columns here are Nullable, so
        /// an instance always holds some value for this one.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        
        /// <summary>
        /// Property names drop the underscores of their column names, as OrderNumber does for
        /// Order_Number. The column is taken from the attribute strings, so renaming a property
        /// leaves its column unchanged.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Order_Number")]
        [Unique.Lib.NPoco.Column("Order_Number")]
        public string OrderNumber { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Alternate_Order_Number")]
        [Unique.Lib.NPoco.Column("Alternate_Order_Number")]
        public string AlternateOrderNumber { get; set; }
        
        /// <summary>
        /// Open_Date, Due_Date and Close_Date are Nullable DateTime, so null can stand for a
        /// missing date instead of a sentinel value. Code reading them must check HasValue first,
        /// because Value throws when there is no value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")]
        public System.Nullable<System.DateTime> OpenDate { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
        public System.Nullable<System.DateTime> DueDate { get; set; }
        
        /// <summary>
        /// Circuit_Name is one of the columns this view has beyond those listed in the Expanded
        /// view's SchemaDef; the others are Circuit_Misc_1 to Circuit_Misc_20 at the end of the
        /// class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Name")]
        [Unique.Lib.NPoco.Column("Circuit_Name")]
        public string CircuitName { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Work_Order_Category")]
        [Unique.Lib.NPoco.Column("Work_Order_Category")]
        public string WorkOrderCategory { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")]
        public System.Nullable<System.DateTime> CloseDate { get; set; }
        
        /// <summary>
        /// The hour totals are Nullable decimal, so fractions of an hour keep exact decimal
        /// precision and a missing total stays distinct from zero.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Total_Hours_Open")]
        [Unique.Lib.NPoco.Column("Total_Hours_Open")]
        public System.Nullable<decimal> TotalHoursOpen { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Total_Hours_Past_Due")]
        [Unique.Lib.NPoco.Column("Total_Hours_Past_Due")]
        public System.Nullable<decimal> TotalHoursPastDue { get; set; }
        
        /// <summary>
        /// GUID columns written without underscores, such as WorkFlowGUID, use the same spelling
        /// for property and column. Created_by_User_GUID below keeps underscores and a lowercase
        /// by, and its property drops them.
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
        /// CurrentStatus is a non-nullable byte, so it holds 0 to 255 and a new DTOBasic starts at
        /// 0; any meaning of those numbers lies outside this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Current_Status")]
        [Unique.Lib.NPoco.Column("Current_Status")]
        public byte CurrentStatus { get; set; }
        
        /// <summary>
        /// SiteGUID is a plain Guid, whereas SwitchGUID, BuildingGUID and the other GUIDs that
        /// follow are Nullable.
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
        /// IsTroubleTicket is a Nullable bool and so has three states. It cannot be used directly
        /// as an if condition, so callers must decide how to treat null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("IsTroubleTicket")]
        [Unique.Lib.NPoco.Column("IsTroubleTicket")]
        public System.Nullable<bool> IsTroubleTicket { get; set; }
        
        /// <summary>
        /// The column here is Work_Flow_Name, while the Expanded view's SchemaDef spells it
        /// WorkFlow_Name, so its FdWorkFlowName constant does not name this column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Work_Flow_Name")]
        [Unique.Lib.NPoco.Column("Work_Flow_Name")]
        public string WorkFlowName { get; set; }
        
        /// <summary>
        /// This view has User_Name but none of the Assigned_User, Resource_Mgr or Description
        /// columns that the Expanded view lists.
        /// </summary>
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
        /// The thirty Order_Trouble_Misc properties are all strings and follow one pattern, with
        /// the number in the property name matching the number in the column name. Adding one means
        /// adding both Column attributes with identical strings.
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
        /// Order_Trouble_Misc_30 closes the trouble block. The circuit block that follows counts
        /// again from 1, so OrderTroubleMisc1 and CircuitMisc1 are separate columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_30")]
        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_30")]
        public string OrderTroubleMisc30 { get; set; }
        
        /// <summary>
        /// Twenty string columns, Circuit_Misc_1 to Circuit_Misc_20, exist in this view but have no
        /// constant in the Expanded view's SchemaDef.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_1")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_1")]
        public string CircuitMisc1 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_2")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_2")]
        public string CircuitMisc2 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_3")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_3")]
        public string CircuitMisc3 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_4")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_4")]
        public string CircuitMisc4 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_5")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_5")]
        public string CircuitMisc5 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_6")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_6")]
        public string CircuitMisc6 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_7")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_7")]
        public string CircuitMisc7 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_8")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_8")]
        public string CircuitMisc8 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_9")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_9")]
        public string CircuitMisc9 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_10")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_10")]
        public string CircuitMisc10 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_11")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_11")]
        public string CircuitMisc11 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_12")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_12")]
        public string CircuitMisc12 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_13")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_13")]
        public string CircuitMisc13 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_14")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_14")]
        public string CircuitMisc14 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_15")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_15")]
        public string CircuitMisc15 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_16")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_16")]
        public string CircuitMisc16 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_17")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_17")]
        public string CircuitMisc17 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_18")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_18")]
        public string CircuitMisc18 { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_19")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_19")]
        public string CircuitMisc19 { get; set; }
        
        /// <summary>
        /// Circuit_Misc_20 is the last mapped column; any property added after it needs the same
        /// pair of attributes to be mapped under ExplicitColumns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Misc_20")]
        [Unique.Lib.NPoco.Column("Circuit_Misc_20")]
        public string CircuitMisc20 { get; set; }
        
        /// <summary>
        /// Copy returns a new DTOBasic with every property value taken from this one. Every
        /// property is a value type, a Nullable of one, or an immutable string, so changing a
        /// property on the copy never changes the original, and the copy can be edited freely.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone returns object, so the cast is needed. It makes a shallow copy and
            // runs no constructor, so a reference-type property such as a list, if one were added,
            // would be shared by the original and the copy.
            return ((DTOBasic)(this.MemberwiseClone()));
        }
    }
    
    /// <summary>
    /// Query adds no members of its own. It closes the generic CommonQuery over DTOBasic, so
    /// callers get that base class's members with DTOBasic as the row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    
    }
}
