/*
 * Maps rows of the BillingAccountOfficialByNumber view onto DTOBasic; each row combines an
 * account's number, dates and charge flags with item, site, organization and subscriber name
 * fields. The file defines only the row type and its query type, so column names for SQL come from
 * the Column attribute strings. Query binds CommonQuery to this row type and adds nothing.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using System;

namespace Unique.DTO.View.BillingAccountOfficialByNumber
{


/// <summary>
/// Column strings follow the view's spelling: "Item_Number_or_Name" backs ItemNumberorName, with a
/// lower-case "or". ItemType is a nullable byte while AccountType is not, so only ItemType can hold
/// null. BillingStartDate and BillingEndDate are both nullable, so a row can carry either, both or
/// neither.
/// </summary>
[Serializable]
[TableOrView("BillingAccountOfficialByNumber")]
[Unique.Lib.NPoco.TableName("BillingAccountOfficialByNumber")]
[Unique.Lib.NPoco.ExplicitColumns]
public class DTOBasic : IDTOBase, GUIDField
{
/// <summary>
/// Makes a shallow copy through MemberwiseClone. All properties are value types or strings, so the
/// copy can be changed without affecting the source.
/// </summary>
public DTOBasic Copy()
{
 return (DTOBasic) MemberwiseClone();
}
///SchemaName:GUID - DataType:System.Guid
[Column("GUID")] [Unique.Lib.NPoco.Column("GUID")] public System.Guid GUID { get; set; }
///SchemaName:Account_Number - DataType:System.String
[Column("Account_Number")] [Unique.Lib.NPoco.Column("Account_Number")] public String AccountNumber { get; set; }
///SchemaName:Created_Date - DataType:System.DateTime
[Column("Created_Date")] [Unique.Lib.NPoco.Column("Created_Date")] public DateTime? CreatedDate { get; set; }
///SchemaName:Billing_Start_Date - DataType:System.DateTime
[Column("Billing_Start_Date")] [Unique.Lib.NPoco.Column("Billing_Start_Date")] public DateTime? BillingStartDate { get; set; }
///SchemaName:Billing_End_Date - DataType:System.DateTime
[Column("Billing_End_Date")] [Unique.Lib.NPoco.Column("Billing_End_Date")] public DateTime? BillingEndDate { get; set; }
///SchemaName:Item_Number_or_Name - DataType:System.String
[Column("Item_Number_or_Name")] [Unique.Lib.NPoco.Column("Item_Number_or_Name")] public String ItemNumberorName { get; set; }
///SchemaName:Item_Type - DataType:System.Byte
[Column("Item_Type")] [Unique.Lib.NPoco.Column("Item_Type")] public byte? ItemType { get; set; }
///SchemaName:Site_Name - DataType:System.String
[Column("Site_Name")] [Unique.Lib.NPoco.Column("Site_Name")] public String SiteName { get; set; }
///SchemaName:Organization_Name - DataType:System.String
[Column("Organization_Name")] [Unique.Lib.NPoco.Column("Organization_Name")] public String OrganizationName { get; set; }
///SchemaName:Organization_Path - DataType:System.String
[Column("Organization_Path")] [Unique.Lib.NPoco.Column("Organization_Path")] public String OrganizationPath { get; set; }
///SchemaName:Subscriber_Last_Name - DataType:System.String
[Column("Subscriber_Last_Name")] [Unique.Lib.NPoco.Column("Subscriber_Last_Name")] public String SubscriberLastName { get; set; }
///SchemaName:Subscriber_First_Name - DataType:System.String
[Column("Subscriber_First_Name")] [Unique.Lib.NPoco.Column("Subscriber_First_Name")] public String SubscriberFirstName { get; set; }
///SchemaName:Allow_One_Time_Charges - DataType:System.Boolean
[Column("Allow_One_Time_Charges")] [Unique.Lib.NPoco.Column("Allow_One_Time_Charges")] public bool AllowOneTimeCharges { get; set; }
///SchemaName:Allow_Recurring_Charges - DataType:System.Boolean
[Column("Allow_Recurring_Charges")] [Unique.Lib.NPoco.Column("Allow_Recurring_Charges")] public bool AllowRecurringCharges { get; set; }
///SchemaName:Allow_Call_Charges - DataType:System.Boolean
[Column("Allow_Call_Charges")] [Unique.Lib.NPoco.Column("Allow_Call_Charges")] public bool AllowCallCharges { get; set; }
///SchemaName:Account_Type - DataType:System.Byte
[Column("Account_Type")] [Unique.Lib.NPoco.Column("Account_Type")] public Byte AccountType { get; set; }
///SchemaName:SubscriberGUID - DataType:System.Guid
[Column("SubscriberGUID")] [Unique.Lib.NPoco.Column("SubscriberGUID")] public System.Guid? SubscriberGUID { get; set; }
///SchemaName:SiteGUID - DataType:System.Guid
[Column("SiteGUID")] [Unique.Lib.NPoco.Column("SiteGUID")] public System.Guid? SiteGUID { get; set; }
///SchemaName:OrganizationGUID - DataType:System.Guid
[Column("OrganizationGUID")] [Unique.Lib.NPoco.Column("OrganizationGUID")] public System.Guid? OrganizationGUID { get; set; }


}


/// <summary>
/// Declares no members; all its query behaviour is inherited from CommonQuery over DTOBasic.
/// </summary>
public class Query : CommonQuery<DTOBasic>
{
 
}
	
}
