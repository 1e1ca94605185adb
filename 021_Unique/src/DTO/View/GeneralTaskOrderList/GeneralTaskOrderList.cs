/*
 * Maps the GeneralTaskOrderList view to a row object, DTOBasic, and binds the CommonQuery
 * machinery to it through Query. Each property is tied to its column twice: through NPoco.Column
 * for the NPoco mapper, and through ColumnAttribute for the project's reflection layer. With
 * ExplicitColumns, NPoco maps only those marked properties. Unlike the note-list file, no
 * SchemaDef or SchemaName companions are defined, so here the column names exist only in these
 * attribute strings. The class and namespace reuse the names DTOBasic and Query, so they are told
 * apart only by namespace.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using System.ComponentModel.DataAnnotations;
using NPoco = Unique.Lib.NPoco;
namespace Unique.DTO.View.GeneralTaskOrderList
{
	/// <summary>
	///  自动代码生成  DTO
	/// </summary>
	[System.Serializable]
	[TableOrView("GeneralTaskOrderList")]
    [NPoco.TableName("GeneralTaskOrderList"), NPoco.ExplicitColumns]
    public class DTOBasic:IDTOBase,GUIDField
    {



#region 成员定义  
#region 成员定义  
       /// <summary>
       /// GUID, Task_Name, SiteGUID and Site open the column list as they do in the note-list row.
       /// GUID and SiteGUID are plain Guid, so neither can hold null.
       /// </summary>
       [NPoco.Column("GUID")]
       [ColumnAttribute("GUID")]
       public System.Guid GUID   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Task_Name")]
       [ColumnAttribute("Task_Name")]
       public string TaskName   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("SiteGUID")]
       [ColumnAttribute("SiteGUID")]
       public System.Guid SiteGUID   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Site")]
       [ColumnAttribute("Site")]
       public string Site   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// Property names drop the underscores but keep the column's casing, so OrderorTicket maps
       /// to "Order_or_Ticket" with the lower-case "or" unchanged.
       /// </summary>
       [NPoco.Column("Order_or_Ticket")]
       [ColumnAttribute("Order_or_Ticket")]
       public string OrderorTicket   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Alternate_Order_Number")]
       [ColumnAttribute("Alternate_Order_Number")]
       public string AlternateOrderNumber   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// A Nullable&lt;bool&gt; has three states: true, false and null. A test such as
       /// IsTroubleTicket == true treats null like false, while .Value throws when the value is
       /// null.
       /// </summary>
       [NPoco.Column("Is_Trouble_Ticket")]
       [ColumnAttribute("Is_Trouble_Ticket")]
       public System.Nullable<bool> IsTroubleTicket   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// The three Order_Trouble date columns are Nullable&lt;DateTime&gt;, so each one must be
       /// checked with HasValue before its .Value is read.
       /// </summary>
       [NPoco.Column("Order_Trouble_Open_Date")]
       [ColumnAttribute("Order_Trouble_Open_Date")]
       public System.Nullable<System.DateTime> OrderTroubleOpenDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Due_Date")]
       [ColumnAttribute("Order_Trouble_Due_Date")]
       public System.Nullable<System.DateTime> OrderTroubleDueDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Close_Date")]
       [ColumnAttribute("Order_Trouble_Close_Date")]
       public System.Nullable<System.DateTime> OrderTroubleCloseDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Category")]
       [ColumnAttribute("Order_Trouble_Category")]
       public string OrderTroubleCategory   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// This is the only nullable Guid in the row; unlike SiteGUID, which cannot hold null, it
       /// holds null when the column is NULL.
       /// </summary>
       [NPoco.Column("Order_Trouble_Portal_Request")]
       [ColumnAttribute("Order_Trouble_Portal_Request")]
       public System.Nullable<System.Guid> OrderTroublePortalRequest   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Description")]
       [ColumnAttribute("Order_Trouble_Description")]
       public string OrderTroubleDescription   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// Thirty free-text columns, Order_Trouble_Misc_1 through Order_Trouble_Misc_30, follow in
       /// numeric order. Each property name is its column name without underscores; for example,
       /// OrderTroubleMisc17 maps to "Order_Trouble_Misc_17".
       /// </summary>
       [NPoco.Column("Order_Trouble_Misc_1")]
       [ColumnAttribute("Order_Trouble_Misc_1")]
       public string OrderTroubleMisc1   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_2")]
       [ColumnAttribute("Order_Trouble_Misc_2")]
       public string OrderTroubleMisc2   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_3")]
       [ColumnAttribute("Order_Trouble_Misc_3")]
       public string OrderTroubleMisc3   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_4")]
       [ColumnAttribute("Order_Trouble_Misc_4")]
       public string OrderTroubleMisc4   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_5")]
       [ColumnAttribute("Order_Trouble_Misc_5")]
       public string OrderTroubleMisc5   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_6")]
       [ColumnAttribute("Order_Trouble_Misc_6")]
       public string OrderTroubleMisc6   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_7")]
       [ColumnAttribute("Order_Trouble_Misc_7")]
       public string OrderTroubleMisc7   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_8")]
       [ColumnAttribute("Order_Trouble_Misc_8")]
       public string OrderTroubleMisc8   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_9")]
       [ColumnAttribute("Order_Trouble_Misc_9")]
       public string OrderTroubleMisc9   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_10")]
       [ColumnAttribute("Order_Trouble_Misc_10")]
       public string OrderTroubleMisc10   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_11")]
       [ColumnAttribute("Order_Trouble_Misc_11")]
       public string OrderTroubleMisc11   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_12")]
       [ColumnAttribute("Order_Trouble_Misc_12")]
       public string OrderTroubleMisc12   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_13")]
       [ColumnAttribute("Order_Trouble_Misc_13")]
       public string OrderTroubleMisc13   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_14")]
       [ColumnAttribute("Order_Trouble_Misc_14")]
       public string OrderTroubleMisc14   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_15")]
       [ColumnAttribute("Order_Trouble_Misc_15")]
       public string OrderTroubleMisc15   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_16")]
       [ColumnAttribute("Order_Trouble_Misc_16")]
       public string OrderTroubleMisc16   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_17")]
       [ColumnAttribute("Order_Trouble_Misc_17")]
       public string OrderTroubleMisc17   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_18")]
       [ColumnAttribute("Order_Trouble_Misc_18")]
       public string OrderTroubleMisc18   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_19")]
       [ColumnAttribute("Order_Trouble_Misc_19")]
       public string OrderTroubleMisc19   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_20")]
       [ColumnAttribute("Order_Trouble_Misc_20")]
       public string OrderTroubleMisc20   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_21")]
       [ColumnAttribute("Order_Trouble_Misc_21")]
       public string OrderTroubleMisc21   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_22")]
       [ColumnAttribute("Order_Trouble_Misc_22")]
       public string OrderTroubleMisc22   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_23")]
       [ColumnAttribute("Order_Trouble_Misc_23")]
       public string OrderTroubleMisc23   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_24")]
       [ColumnAttribute("Order_Trouble_Misc_24")]
       public string OrderTroubleMisc24   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_25")]
       [ColumnAttribute("Order_Trouble_Misc_25")]
       public string OrderTroubleMisc25   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_26")]
       [ColumnAttribute("Order_Trouble_Misc_26")]
       public string OrderTroubleMisc26   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_27")]
       [ColumnAttribute("Order_Trouble_Misc_27")]
       public string OrderTroubleMisc27   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_28")]
       [ColumnAttribute("Order_Trouble_Misc_28")]
       public string OrderTroubleMisc28   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_29")]
       [ColumnAttribute("Order_Trouble_Misc_29")]
       public string OrderTroubleMisc29   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Order_Trouble_Misc_30")]
       [ColumnAttribute("Order_Trouble_Misc_30")]
       public string OrderTroubleMisc30   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// From Priority_Number down to Delivery_Date, the columns and property types match the
       /// note-list row one for one. Values can therefore be assigned property by property between
       /// the two DTOBasic types, although neither class converts itself into the other.
       /// </summary>
       [NPoco.Column("Priority_Number")]
       [ColumnAttribute("Priority_Number")]
       public System.Nullable<int> PriorityNumber   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Task_Subject")]
       [ColumnAttribute("Task_Subject")]
       public string TaskSubject   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Open_Date")]
       [ColumnAttribute("Open_Date")]
       public System.Nullable<System.DateTime> OpenDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Due_Date")]
       [ColumnAttribute("Due_Date")]
       public System.Nullable<System.DateTime> DueDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Close_Date")]
       [ColumnAttribute("Close_Date")]
       public System.Nullable<System.DateTime> CloseDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Type")]
       [ColumnAttribute("General_Task_Type")]
       public string GeneralTaskType   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Status")]
       [ColumnAttribute("General_Task_Status")]
       public string GeneralTaskStatus   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// These are two separate nullable int estimates, and nothing here derives one from the
       /// other.
       /// </summary>
       [NPoco.Column("Estimated_Hours_To_Complete")]
       [ColumnAttribute("Estimated_Hours_To_Complete")]
       public System.Nullable<int> EstimatedHoursToComplete   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Estimated_Days_To_Complete")]
       [ColumnAttribute("Estimated_Days_To_Complete")]
       public System.Nullable<int> EstimatedDaysToComplete   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Organization_Name")]
       [ColumnAttribute("Organization_Name")]
       public string OrganizationName   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_1")]
       [ColumnAttribute("General_Task_Misc_1")]
       public string GeneralTaskMisc1   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_2")]
       [ColumnAttribute("General_Task_Misc_2")]
       public string GeneralTaskMisc2   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_3")]
       [ColumnAttribute("General_Task_Misc_3")]
       public string GeneralTaskMisc3   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_4")]
       [ColumnAttribute("General_Task_Misc_4")]
       public string GeneralTaskMisc4   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("General_Task_Misc_5")]
       [ColumnAttribute("General_Task_Misc_5")]
       public string GeneralTaskMisc5   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Task_Description")]
       [ColumnAttribute("Task_Description")]
       public string TaskDescription   {get;set;}
#endregion
#region 成员定义  
       /// <summary>
       /// VendorAwardDate and DeliveryDate are the last two mapped columns, making 61 properties in
       /// all. A column added to the view stays unmapped for NPoco until a property carrying both
       /// attributes is added here.
       /// </summary>
       [NPoco.Column("Vendor_Award_Date")]
       [ColumnAttribute("Vendor_Award_Date")]
       public System.Nullable<System.DateTime> VendorAwardDate   {get;set;}
#endregion
#region 成员定义  
       [NPoco.Column("Delivery_Date")]
       [ColumnAttribute("Delivery_Date")]
       public System.Nullable<System.DateTime> DeliveryDate   {get;set;}
#endregion




#endregion




       /// <summary>
       /// MemberwiseClone makes a shallow copy. Every member is a string or a value type, including
       /// the nullable Guid and nullable bool, so editing the copy leaves the original untouched.
       /// </summary>
       public DTOBasic Copy()
       {
           return (DTOBasic)this.MemberwiseClone();
       }
    }

    /// <summary>
    /// This subclass is empty: its query behaviour is inherited entirely from
    /// CommonQuery&lt;DTOBasic&gt;, using this namespace's DTOBasic as the row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
