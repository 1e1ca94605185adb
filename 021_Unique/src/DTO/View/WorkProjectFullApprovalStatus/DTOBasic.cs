/*
 * Maps rows of the WorkProjectFullApprovalStatus view onto DTOBasic objects for NPoco and for the
 * project's reflection layer. Each property carries its column name in two attributes. The
 * property name is that column name with the underscores removed, so General_Order_Miscellaneous_1
 * lands in GeneralOrderMiscellaneous1. Copy returns a shallow clone that callers can change
 * without touching the original.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//@[betsAddUsingView]
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectFullApprovalStatus
{
    /// <summary>
    /// Serializable marks the class for runtime serialization, and every property type here is
    /// itself serializable. ExplicitColumns tells NPoco to fill only the properties that carry a
    /// Column attribute, and the table attributes name the view the rows come from.
    /// </summary>
    [Serializable]
    [ExplicitColumns]
    [TableOrViewAttribute("WorkProjectFullApprovalStatus")]
    [TableName("WorkProjectFullApprovalStatus")]
	public class DTOBasic:IDTOBase, GUIDField
	{
       //@[betsAddConstInterface]

//All GUID Fields have to have ColumnAttribute set up 
[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
[Unique.Lib.NPoco.Column("GUID")]
public System.Guid GUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Site")]
[Unique.Lib.NPoco.Column("Site")]
public string Site {get;set;}
/// <summary>
/// GeneralOrderNumber and OrderNumber come from two separate columns, General_Order_Number and
/// Order_Number, and both are held as strings.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Number")]
[Unique.Lib.NPoco.Column("General_Order_Number")]
public string GeneralOrderNumber {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Order_Number")]
[Unique.Lib.NPoco.Column("Order_Number")]
public string OrderNumber {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrderGUID")]
[Unique.Lib.NPoco.Column("OrderGUID")]
public System.Guid? OrderGUID {get;set;}
/// <summary>
/// ResourceApprovalStatus is a nullable int, so a row with no status holds null. Its numeric codes
/// are not defined in this file.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Resource_Approval_Status")]
[Unique.Lib.NPoco.Column("Resource_Approval_Status")]
public int? ResourceApprovalStatus {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Resource_Notes")]
[Unique.Lib.NPoco.Column("Resource_Notes")]
public string ResourceNotes {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Name")]
[Unique.Lib.NPoco.Column("Package_Name")]
public string PackageName {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization")]
[Unique.Lib.NPoco.Column("Organization")]
public string Organization {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Building")]
[Unique.Lib.NPoco.Column("Building")]
public string Building {get;set;}
/// <summary>
/// OpenDate is a non-nullable DateTime while CloseDate is nullable, so only the close date can be
/// missing.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Open_Date")]
[Unique.Lib.NPoco.Column("Open_Date")]
public DateTime OpenDate {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Close_Date")]
[Unique.Lib.NPoco.Column("Close_Date")]
public DateTime? CloseDate {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
[Unique.Lib.NPoco.Column("SubscriberGUID")]
public System.Guid? SubscriberGUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Subscriber_Name")]
[Unique.Lib.NPoco.Column("Subscriber_Name")]
public string SubscriberName {get;set;}
/// <summary>
/// Apart from GUID, SiteGUID is the only non-nullable key; the other foreign keys are nullable
/// Guids.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
[Unique.Lib.NPoco.Column("SiteGUID")]
public System.Guid SiteGUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
[Unique.Lib.NPoco.Column("OrganizationGUID")]
public System.Guid? OrganizationGUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")]
[Unique.Lib.NPoco.Column("BuildingGUID")]
public System.Guid? BuildingGUID {get;set;}
/// <summary>
/// Ten free-text columns, numbered 1 to 10, follow. The number in each column name is kept as the
/// suffix of the property name.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_1")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_1")]
public string GeneralOrderMiscellaneous1 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_2")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_2")]
public string GeneralOrderMiscellaneous2 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_3")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_3")]
public string GeneralOrderMiscellaneous3 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_4")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_4")]
public string GeneralOrderMiscellaneous4 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_5")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_5")]
public string GeneralOrderMiscellaneous5 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_6")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_6")]
public string GeneralOrderMiscellaneous6 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_7")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_7")]
public string GeneralOrderMiscellaneous7 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_8")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_8")]
public string GeneralOrderMiscellaneous8 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_9")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_9")]
public string GeneralOrderMiscellaneous9 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Miscellaneous_10")]
[Unique.Lib.NPoco.Column("General_Order_Miscellaneous_10")]
public string GeneralOrderMiscellaneous10 {get;set;}
/// <summary>
/// Five nullable date columns, General_Order_Date_1 to General_Order_Date_5, map to
/// GeneralOrderDate1 to GeneralOrderDate5.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Date_1")]
[Unique.Lib.NPoco.Column("General_Order_Date_1")]
public DateTime? GeneralOrderDate1 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Date_2")]
[Unique.Lib.NPoco.Column("General_Order_Date_2")]
public DateTime? GeneralOrderDate2 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Date_3")]
[Unique.Lib.NPoco.Column("General_Order_Date_3")]
public DateTime? GeneralOrderDate3 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Date_4")]
[Unique.Lib.NPoco.Column("General_Order_Date_4")]
public DateTime? GeneralOrderDate4 {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("General_Order_Date_5")]
[Unique.Lib.NPoco.Column("General_Order_Date_5")]
public DateTime? GeneralOrderDate5 {get;set;}
/// <summary>
/// ResourceManagerGUID comes last and is nullable, so a row can exist with no resource manager set.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("ResourceManagerGUID")]
[Unique.Lib.NPoco.Column("ResourceManagerGUID")]
public System.Guid? ResourceManagerGUID {get;set;}
   
	       //@[beforeAddCustomCodes]
        public DTOBasic Copy()
        {
            // MemberwiseClone copies each property by value. Since only value types and immutable
            // strings are present, nothing in the copy can be changed through the original.
            return (DTOBasic)this.MemberwiseClone();
        }
       //@[betsAddCustomCodes]
	}
}
