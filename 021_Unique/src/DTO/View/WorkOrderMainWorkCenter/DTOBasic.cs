/*
 * Describes one row of the WorkOrderMainWorkCenter view as DTOBasic, with one settable property
 * per column. Each property carries two column attributes, so two mapping layers can read the same
 * class. The Unique.Utilities.DTO.Reflection one takes a SchemaDef constant, and the Lib.NPoco one
 * takes the same column name written as a literal. At class level, TableOrView and
 * Lib.NPoco.TableName name the view for each of those layers. Copy returns a shallow clone, and
 * Query supplies CommonQuery typed to DTOBasic.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
// ReSharper disable InconsistentNaming
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
// ReSharper disable RedundantUsingDirective
using System.ComponentModel.DataAnnotations;

namespace Unique.DTO.View.WorkOrderMainWorkCenter
{
/// <summary>
/// Marks the type for the runtime's formatter-based serialization. Every property type here (Guid,
/// byte, string, DateTime, decimal, bool and their nullable forms) is serializable too, so no
/// member blocks it.
/// </summary>
[Serializable]
[TableOrView("WorkOrderMainWorkCenter")]
[Lib.NPoco.TableName("WorkOrderMainWorkCenter")]
[ExplicitColumns]
public class DTOBasic : IDTOBase , Unique.CoreBase.DTO.GUIDField
{
  /// <summary>
  /// This pattern repeats below: the Reflection attribute takes
  /// SchemaDef.FdSentToWorkCenterUserGUID and the NPoco attribute takes the literal with the same
  /// text. Neither reads the other, so renaming a column means changing both. SchemaDef resolves to
  /// the class in this namespace, not the same-named class for WorkOrderListViewWithPhone.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSentToWorkCenterUserGUID)]
  [Lib.NPoco.Column("SentToWorkCenterUserGUID")]
  public Guid? SentToWorkCenterUserGUID { get; set; }

  /// <summary>
  /// Work_Center_Status is a plain byte, so it cannot hold null. A new DTOBasic starts with 0 here.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkCenterStatus)]
  [Lib.NPoco.Column("Work_Center_Status")]
  public byte WorkCenterStatus { get; set; }

  /// <summary>
  /// GUID is non-nullable, like SiteGUID, CurrentStatus and WorkCenterStatus, while keys such as
  /// WorkFlowGUID and SwitchGUID are Guid? and can stay null.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
  [Lib.NPoco.Column("GUID")]
  public Guid GUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderNumber)]
  [Lib.NPoco.Column("Order_Number")]
  public string OrderNumber { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAlternateOrderNumber)]
  [Lib.NPoco.Column("Alternate_Order_Number")]
  public string AlternateOrderNumber { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOpenDate)]
  [Lib.NPoco.Column("Open_Date")]
  public DateTime? OpenDate { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDueDate)]
  [Lib.NPoco.Column("Due_Date")]
  public DateTime? DueDate { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCloseDate)]
  [Lib.NPoco.Column("Close_Date")]
  public DateTime? CloseDate { get; set; }

  /// <summary>
  /// decimal keeps base-10 values such as 0.1 or 1.5 exact, and the nullable form keeps a null
  /// apart from 0 hours.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalHoursOpen)]
  [Lib.NPoco.Column("Total_Hours_Open")]
  public decimal? TotalHoursOpen { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalHoursPastDue)]
  [Lib.NPoco.Column("Total_Hours_Past_Due")]
  public decimal? TotalHoursPastDue { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkFlowGUID)]
  [Lib.NPoco.Column("WorkFlowGUID")]
  public Guid? WorkFlowGUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkOrderCategory)]
  [Lib.NPoco.Column("Work_Order_Category")]
  public string WorkOrderCategory { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkCenterName)]
  [Lib.NPoco.Column("Work_Center_Name")]
  public string WorkCenterName { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCreatedbyUserGUID)]
  [Lib.NPoco.Column("Created_by_User_GUID")]
  public Guid? CreatedbyUserGUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCurrentStatus)]
  [Lib.NPoco.Column("Current_Status")]
  public byte CurrentStatus { get; set; }

  /// <summary>
  /// SiteGUID is a plain Guid, while SwitchGUID, BuildingGUID and the other keys after it are
  /// Guid?. Code reading a DTOBasic can use SiteGUID directly but must check HasValue on those.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
  [Lib.NPoco.Column("SiteGUID")]
  public Guid SiteGUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
  [Lib.NPoco.Column("SwitchGUID")]
  public Guid? SwitchGUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingGUID)]
  [Lib.NPoco.Column("BuildingGUID")]
  public Guid? BuildingGUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
  [Lib.NPoco.Column("OrganizationGUID")]
  public Guid? OrganizationGUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
  [Lib.NPoco.Column("SubscriberGUID")]
  public Guid? SubscriberGUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountGUID)]
  [Lib.NPoco.Column("AccountGUID")]
  public Guid? AccountGUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdContactName)]
  [Lib.NPoco.Column("Contact_Name")]
  public string ContactName { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdContactPhone)]
  [Lib.NPoco.Column("Contact_Phone")]
  public string ContactPhone { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSentToUserGUID)]
  [Lib.NPoco.Column("SentToUserGUID")]
  public Guid? SentToUserGUID { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdWorkCenterGUID)]
  [Lib.NPoco.Column("WorkCenterGUID")]
  public Guid? WorkCenterGUID { get; set; }

  /// <summary>
  /// bool? has three states: true, false and null. Comparing with == true treats null the same as
  /// false.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsTroubleTicket)]
  [Lib.NPoco.Column("IsTroubleTicket")]
  public bool? IsTroubleTicket { get; set; }

  /// <summary>
  /// Property names drop the underscores, so ResourceMgr reaches Resource_Mgr only through its two
  /// attributes, not by matching names. The same holds for AssignedUser and PortalRequest.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdResourceMgr)]
  [Lib.NPoco.Column("Resource_Mgr")]
  public string ResourceMgr { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAssignedUser)]
  [Lib.NPoco.Column("Assigned_User")]
  public string AssignedUser { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDescription)]
  [Lib.NPoco.Column("Description")]
  public string Description { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPortalRequest)]
  [Lib.NPoco.Column("Portal_Request")]
  public string PortalRequest { get; set; }

  /// <summary>
  /// The misc columns share one shape: property OrderTroubleMiscN, constant FdOrderTroubleMiscN,
  /// column Order_Trouble_Misc_N with N unpadded. For example, 12 gives Order_Trouble_Misc_12.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc1)]
  [Lib.NPoco.Column("Order_Trouble_Misc_1")]
  public string OrderTroubleMisc1 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc2)]
  [Lib.NPoco.Column("Order_Trouble_Misc_2")]
  public string OrderTroubleMisc2 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc3)]
  [Lib.NPoco.Column("Order_Trouble_Misc_3")]
  public string OrderTroubleMisc3 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc4)]
  [Lib.NPoco.Column("Order_Trouble_Misc_4")]
  public string OrderTroubleMisc4 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc5)]
  [Lib.NPoco.Column("Order_Trouble_Misc_5")]
  public string OrderTroubleMisc5 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc6)]
  [Lib.NPoco.Column("Order_Trouble_Misc_6")]
  public string OrderTroubleMisc6 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc7)]
  [Lib.NPoco.Column("Order_Trouble_Misc_7")]
  public string OrderTroubleMisc7 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc8)]
  [Lib.NPoco.Column("Order_Trouble_Misc_8")]
  public string OrderTroubleMisc8 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc9)]
  [Lib.NPoco.Column("Order_Trouble_Misc_9")]
  public string OrderTroubleMisc9 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc10)]
  [Lib.NPoco.Column("Order_Trouble_Misc_10")]
  public string OrderTroubleMisc10 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc11)]
  [Lib.NPoco.Column("Order_Trouble_Misc_11")]
  public string OrderTroubleMisc11 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc12)]
  [Lib.NPoco.Column("Order_Trouble_Misc_12")]
  public string OrderTroubleMisc12 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc13)]
  [Lib.NPoco.Column("Order_Trouble_Misc_13")]
  public string OrderTroubleMisc13 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc14)]
  [Lib.NPoco.Column("Order_Trouble_Misc_14")]
  public string OrderTroubleMisc14 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc15)]
  [Lib.NPoco.Column("Order_Trouble_Misc_15")]
  public string OrderTroubleMisc15 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc16)]
  [Lib.NPoco.Column("Order_Trouble_Misc_16")]
  public string OrderTroubleMisc16 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc17)]
  [Lib.NPoco.Column("Order_Trouble_Misc_17")]
  public string OrderTroubleMisc17 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc18)]
  [Lib.NPoco.Column("Order_Trouble_Misc_18")]
  public string OrderTroubleMisc18 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc19)]
  [Lib.NPoco.Column("Order_Trouble_Misc_19")]
  public string OrderTroubleMisc19 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc20)]
  [Lib.NPoco.Column("Order_Trouble_Misc_20")]
  public string OrderTroubleMisc20 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc21)]
  [Lib.NPoco.Column("Order_Trouble_Misc_21")]
  public string OrderTroubleMisc21 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc22)]
  [Lib.NPoco.Column("Order_Trouble_Misc_22")]
  public string OrderTroubleMisc22 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc23)]
  [Lib.NPoco.Column("Order_Trouble_Misc_23")]
  public string OrderTroubleMisc23 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc24)]
  [Lib.NPoco.Column("Order_Trouble_Misc_24")]
  public string OrderTroubleMisc24 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc25)]
  [Lib.NPoco.Column("Order_Trouble_Misc_25")]
  public string OrderTroubleMisc25 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc26)]
  [Lib.NPoco.Column("Order_Trouble_Misc_26")]
  public string OrderTroubleMisc26 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc27)]
  [Lib.NPoco.Column("Order_Trouble_Misc_27")]
  public string OrderTroubleMisc27 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc28)]
  [Lib.NPoco.Column("Order_Trouble_Misc_28")]
  public string OrderTroubleMisc28 { get; set; }

  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc29)]
  [Lib.NPoco.Column("Order_Trouble_Misc_29")]
  public string OrderTroubleMisc29 { get; set; }

  /// <summary>
  /// This is the last column property. The members after it are not columns and carry no
  /// attributes.
  /// </summary>
  [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleMisc30)]
  [Lib.NPoco.Column("Order_Trouble_Misc_30")]
  public string OrderTroubleMisc30 { get; set; }

  /// <summary>
  /// Each property is a value type, a nullable value type or an immutable string, so the clone
  /// shares nothing mutable with the original. Setting a property on one never shows on the other.
  /// A property of a mutable reference type would be shared between both.
  /// </summary>
  public DTOBasic Copy() {
    // MemberwiseClone returns object and copies the fields without running a constructor, which is
    // why the result is cast to DTOBasic.
    return (DTOBasic)MemberwiseClone();
  }
}

/// <summary>
/// Query adds no members. It fixes CommonQuery's type argument to DTOBasic, so callers can name a
/// query type for this view without writing the generic.
/// </summary>
public class Query : CommonQuery<DTOBasic> {
}
}
