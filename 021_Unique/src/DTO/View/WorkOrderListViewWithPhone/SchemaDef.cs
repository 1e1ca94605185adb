// ReSharper disable InconsistentNaming
namespace Unique.DTO.View.WorkOrderListViewWithPhone
{

  /// <summary>
  /// Holds the view name and one string constant per column, each prefixed Fd. The strings use the
  /// database spellings, which mix underscored forms such as Work_Flow_Name with joined forms such
  /// as WorkFlowGUID. Copy each one exactly rather than deriving it from the constant's name.
  /// </summary>
  public class SchemaDef
  {
    /// <summary>
    /// Name of the view these columns belong to. A class also called SchemaDef in the
    /// WorkOrderMainWorkCenter namespace holds another view's columns, so code that uses both has
    /// to pick one by namespace.
    /// </summary>
    public const string TableOrViewName = "WorkOrderListViewWithPhone";

    /// <summary>
    /// Because these are const, their text is compiled into each caller. After a value changes,
    /// callers in other assemblies keep the old text until they are rebuilt.
    /// </summary>
    public const string FdGUID = "GUID";
    public const string FdOrderNumber = "Order_Number";
    public const string FdAlternateOrderNumber = "Alternate_Order_Number";
    public const string FdOpenDate = "Open_Date";
    public const string FdDueDate = "Due_Date";
    /// <summary>
    /// Phone_Number has no counterpart in the WorkOrderMainWorkCenter SchemaDef, which has
    /// Contact_Phone but not Phone_Number.
    /// </summary>
    public const string FdPhoneNumber = "Phone_Number";
    public const string FdWorkOrderCategory = "Work_Order_Category";
    public const string FdCloseDate = "Close_Date";
    public const string FdTotalHoursOpen = "Total_Hours_Open";
    public const string FdTotalHoursPastDue = "Total_Hours_Past_Due";
    public const string FdWorkFlowGUID = "WorkFlowGUID";
    public const string FdWorkCenterName = "Work_Center_Name";
    /// <summary>
    /// Created_by_User_GUID keeps a lowercase by, and the constant name follows it. The text has to
    /// match the view's spelling, whatever the constant is called.
    /// </summary>
    public const string FdCreatedbyUserGUID = "Created_by_User_GUID";
    public const string FdCurrentStatus = "Current_Status";
    public const string FdSiteGUID = "SiteGUID";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdBuildingGUID = "BuildingGUID";
    public const string FdOrganizationGUID = "OrganizationGUID";
    public const string FdSubscriberGUID = "SubscriberGUID";
    public const string FdAccountGUID = "AccountGUID";
    public const string FdContactName = "Contact_Name";
    public const string FdContactPhone = "Contact_Phone";
    public const string FdSentToUserGUID = "SentToUserGUID";
    public const string FdWorkCenterGUID = "WorkCenterGUID";
    public const string FdIsTroubleTicket = "IsTroubleTicket";
    /// <summary>
    /// LastActivityDate has no underscores, unlike Open_Date, Due_Date and Close_Date, so the date
    /// columns do not share one naming pattern.
    /// </summary>
    public const string FdLastActivityDate = "LastActivityDate";
    public const string FdWorkFlowName = "Work_Flow_Name";
    public const string FdUserName = "User_Name";
    /// <summary>
    /// This column is just Site, with no _Name suffix, unlike Switch_Name and Building_Name beside
    /// it.
    /// </summary>
    public const string FdSite = "Site";
    public const string FdSwitchName = "Switch_Name";
    public const string FdBuildingName = "Building_Name";
    public const string FdOrganizationName = "Organization_Name";
    public const string FdSubscriberLastName = "Subscriber_Last_Name";
    public const string FdSubscriberFirstName = "Subscriber_First_Name";
    public const string FdAccountNumber = "Account_Number";
    /// <summary>
    /// The thirty misc columns are numbered without zero padding, so the tenth is
    /// Order_Trouble_Misc_10, not Order_Trouble_Misc_010. The same thirty names appear in the
    /// WorkOrderMainWorkCenter SchemaDef.
    /// </summary>
    public const string FdOrderTroubleMisc1 = "Order_Trouble_Misc_1";
    public const string FdOrderTroubleMisc2 = "Order_Trouble_Misc_2";
    public const string FdOrderTroubleMisc3 = "Order_Trouble_Misc_3";
    public const string FdOrderTroubleMisc4 = "Order_Trouble_Misc_4";
    public const string FdOrderTroubleMisc5 = "Order_Trouble_Misc_5";
    public const string FdOrderTroubleMisc6 = "Order_Trouble_Misc_6";
    public const string FdOrderTroubleMisc7 = "Order_Trouble_Misc_7";
    public const string FdOrderTroubleMisc8 = "Order_Trouble_Misc_8";
    public const string FdOrderTroubleMisc9 = "Order_Trouble_Misc_9";
    public const string FdOrderTroubleMisc10 = "Order_Trouble_Misc_10";
    public const string FdOrderTroubleMisc11 = "Order_Trouble_Misc_11";
    public const string FdOrderTroubleMisc12 = "Order_Trouble_Misc_12";
    public const string FdOrderTroubleMisc13 = "Order_Trouble_Misc_13";
    public const string FdOrderTroubleMisc14 = "Order_Trouble_Misc_14";
    public const string FdOrderTroubleMisc15 = "Order_Trouble_Misc_15";
    public const string FdOrderTroubleMisc16 = "Order_Trouble_Misc_16";
    public const string FdOrderTroubleMisc17 = "Order_Trouble_Misc_17";
    public const string FdOrderTroubleMisc18 = "Order_Trouble_Misc_18";
    public const string FdOrderTroubleMisc19 = "Order_Trouble_Misc_19";
    public const string FdOrderTroubleMisc20 = "Order_Trouble_Misc_20";
    public const string FdOrderTroubleMisc21 = "Order_Trouble_Misc_21";
    public const string FdOrderTroubleMisc22 = "Order_Trouble_Misc_22";
    public const string FdOrderTroubleMisc23 = "Order_Trouble_Misc_23";
    public const string FdOrderTroubleMisc24 = "Order_Trouble_Misc_24";
    public const string FdOrderTroubleMisc25 = "Order_Trouble_Misc_25";
    public const string FdOrderTroubleMisc26 = "Order_Trouble_Misc_26";
    public const string FdOrderTroubleMisc27 = "Order_Trouble_Misc_27";
    public const string FdOrderTroubleMisc28 = "Order_Trouble_Misc_28";
    public const string FdOrderTroubleMisc29 = "Order_Trouble_Misc_29";
    /// <summary>
    /// Order_Trouble_Misc_30 ends the list. The class has no members besides these constants and
    /// TableOrViewName.
    /// </summary>
    public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";
  }
}
