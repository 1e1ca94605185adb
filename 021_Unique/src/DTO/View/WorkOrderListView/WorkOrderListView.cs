/*
 * Describes the WorkOrderListView view for data access in three layers that must stay in step.
 * SchemaDef holds the view name and each column name as string constants. SchemaName wraps each
 * constant in an instance method that can prefix the view name for query text. DTOBasic is a row
 * object whose attributes point at those same constants, so one edit to a constant renames the
 * column for both the mapping attributes and the query helpers. Query closes the generic
 * CommonQuery base over DTOBasic. A new column needs a constant, an Fn method and a property to
 * appear in all three.
 */
using Unique.CoreBase.DTO;
using System;

namespace Unique.DTO.View.WorkOrderListView
{
  /// <summary>
  /// These are compile-time constants, so code in other assemblies that reads them embeds the
  /// string at build time, and a changed column name takes effect there only after those assemblies
  /// are rebuilt. The values are the database-side names, which often differ from the C# property
  /// names: Open_Date, Created_by_User_GUID and Work_Order_Category keep their underscores while
  /// the matching properties drop them.
  /// </summary>
  public class SchemaDef
  {
    /// <summary>
    /// Referenced by DTOBasic's TableName and TableOrView attributes and used as the prefix in
    /// every SchemaName method, so changing it here moves all of them together.
    /// </summary>
    public const string TableOrViewName = "WorkOrderListView";
    /// <summary>
    /// Key column; it maps to a non-nullable Guid in DTOBasic, unlike most of the GUID columns
    /// below.
    /// </summary>
    public const string FdGUID = "GUID";
    public const string FdOrderNumber = "Order_Number";
    public const string FdAlternateOrderNumber = "Alternate_Order_Number";
    /// <summary>
    /// The three date columns map to nullable DateTime properties, so DTOBasic can carry a missing
    /// date as null rather than as a default date.
    /// </summary>
    public const string FdOpenDate = "Open_Date";
    public const string FdDueDate = "Due_Date";
    public const string FdCloseDate = "Close_Date";
    /// <summary>
    /// Both hour totals map to nullable decimal rather than an integer type, so a fractional value
    /// such as 1.5 is kept.
    /// </summary>
    public const string FdTotalHoursOpen = "Total_Hours_Open";
    public const string FdTotalHoursPastDue = "Total_Hours_Past_Due";
    public const string FdWorkFlowGUID = "WorkFlowGUID";
    public const string FdWorkOrderCategory = "Work_Order_Category";
    public const string FdWorkCenterName = "Work_Center_Name";
    public const string FdCreatedbyUserGUID = "Created_by_User_GUID";
    /// <summary>
    /// Maps to a non-nullable Byte, so the value is a number in 0 to 255 rather than text.
    /// </summary>
    public const string FdCurrentStatus = "Current_Status";
    /// <summary>
    /// Apart from GUID, SiteGUID is the only GUID column that DTOBasic maps to a non-nullable Guid;
    /// the other GUID columns are nullable.
    /// </summary>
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
    /// <summary>
    /// Maps to a nullable Boolean, so it has three states: true, false and null.
    /// </summary>
    public const string FdIsTroubleTicket = "IsTroubleTicket";
    /// <summary>
    /// Resource_Mgr and Assigned_User are string columns, not identifiers, unlike SentToUserGUID
    /// and Created_by_User_GUID.
    /// </summary>
    public const string FdResourceMgr = "Resource_Mgr";
    public const string FdAssignedUser = "Assigned_User";
    public const string FdDescription = "Description";
    public const string FdPortalRequest = "Portal_Request";
    /// <summary>
    /// Thirty numbered columns, Order_Trouble_Misc_1 to Order_Trouble_Misc_30, run with no gaps;
    /// each maps to a string property and has a matching Fn method.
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
    public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";
  } // end class SchemaDef

  /// <summary>
  /// Holds no state: every method reads only SchemaDef constants, so any instance gives the same
  /// results as any other. Each Fn method returns the bare column name by default. When
  /// includeTableName is true, it returns the view-qualified name instead, joined with a single dot
  /// and with no quoting or brackets.
  /// </summary>
  public class SchemaName
  {
    /// <summary>
    /// Returns the bare view name with no schema or database prefix; every Fn method builds its
    /// qualified form from this same constant.
    /// </summary>
    public string TableOrViewName()
    {
      return Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName;
    }

    /// <summary>
    /// Example: FnGUID() returns "GUID" and FnGUID(true) returns "WorkOrderListView.GUID".
    /// WorkOrderLastUserActivity also has a column named GUID, so only the qualified form
    /// distinguishes the two when both appear in one statement.
    /// </summary>
    public string FnGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdGUID;

      // Only true adds the prefix; the default false returns the constant unchanged. A new string
      // is built on each qualified call, while the bare path returns the constant itself.
      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// Example: FnOrderNumber(true) returns "WorkOrderListView.Order_Number", the underscored
    /// column name rather than the OrderNumber property name.
    /// </summary>
    public string FnOrderNumber(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderNumber;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnAlternateOrderNumber(true) gives "WorkOrderListView.Alternate_Order_Number"; the paired
    /// property AlternateOrderNumber is a string that may be null.
    /// </summary>
    public string FnAlternateOrderNumber(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdAlternateOrderNumber;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnOpenDate(true) gives "WorkOrderListView.Open_Date"; this column feeds the nullable
    /// OpenDate property.
    /// </summary>
    public string FnOpenDate(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOpenDate;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnDueDate() gives "Due_Date", and with true it gives "WorkOrderListView.Due_Date"; the
    /// paired DueDate property is nullable.
    /// </summary>
    public string FnDueDate(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdDueDate;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnCloseDate(true) gives "WorkOrderListView.Close_Date"; CloseDate in DTOBasic is nullable,
    /// so a row without this date carries null.
    /// </summary>
    public string FnCloseDate(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdCloseDate;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnTotalHoursOpen(true) gives "WorkOrderListView.Total_Hours_Open", the column behind the
    /// nullable decimal TotalHoursOpen.
    /// </summary>
    public string FnTotalHoursOpen(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdTotalHoursOpen;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnTotalHoursPastDue() gives "Total_Hours_Past_Due"; the column name has three underscores
    /// that the property name TotalHoursPastDue drops.
    /// </summary>
    public string FnTotalHoursPastDue(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdTotalHoursPastDue;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnWorkFlowGUID(true) gives "WorkOrderListView.WorkFlowGUID"; here the column and property
    /// names match exactly, unlike the underscored columns.
    /// </summary>
    public string FnWorkFlowGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkFlowGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnWorkOrderCategory(true) gives "WorkOrderListView.Work_Order_Category"; the category is
    /// held as a string, not as an identifier.
    /// </summary>
    public string FnWorkOrderCategory(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkOrderCategory;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnWorkCenterName returns the text column Work_Center_Name, while FnWorkCenterGUID further
    /// down returns the identifier column WorkCenterGUID.
    /// </summary>
    public string FnWorkCenterName(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkCenterName;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// Note the lowercase b: the column is "Created_by_User_GUID" while the method and property
    /// spell it Createdby, so FnCreatedbyUserGUID(true) gives
    /// "WorkOrderListView.Created_by_User_GUID".
    /// </summary>
    public string FnCreatedbyUserGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdCreatedbyUserGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnCurrentStatus(true) gives "WorkOrderListView.Current_Status", the column read into the
    /// Byte CurrentStatus.
    /// </summary>
    public string FnCurrentStatus(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdCurrentStatus;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnSiteGUID(true) gives "WorkOrderListView.SiteGUID"; the paired SiteGUID property is a
    /// non-nullable Guid.
    /// </summary>
    public string FnSiteGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdSiteGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnSwitchGUID() gives "SwitchGUID"; for this and the other unseparated GUID columns, the
    /// column text equals the property name.
    /// </summary>
    public string FnSwitchGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdSwitchGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnBuildingGUID(true) gives "WorkOrderListView.BuildingGUID", which backs the nullable
    /// BuildingGUID property.
    /// </summary>
    public string FnBuildingGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdBuildingGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnOrganizationGUID(true) gives "WorkOrderListView.OrganizationGUID"; the mapped property is
    /// a nullable Guid.
    /// </summary>
    public string FnOrganizationGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrganizationGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnSubscriberGUID(true) gives "WorkOrderListView.SubscriberGUID"; SubscriberGUID and
    /// AccountGUID are separate nullable identifiers.
    /// </summary>
    public string FnSubscriberGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdSubscriberGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnAccountGUID(true) gives "WorkOrderListView.AccountGUID", and FnAccountGUID() gives the
    /// bare "AccountGUID".
    /// </summary>
    public string FnAccountGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdAccountGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnContactName(true) gives "WorkOrderListView.Contact_Name"; it pairs with FnContactPhone,
    /// and both columns map to plain strings.
    /// </summary>
    public string FnContactName(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdContactName;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnContactPhone() gives "Contact_Phone"; the value maps to a string, so the mapping imposes
    /// no phone format.
    /// </summary>
    public string FnContactPhone(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdContactPhone;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnSentToUserGUID(true) gives "WorkOrderListView.SentToUserGUID", an identifier column,
    /// unlike the text column Assigned_User.
    /// </summary>
    public string FnSentToUserGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdSentToUserGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnWorkCenterGUID(true) gives "WorkOrderListView.WorkCenterGUID", the identifier counterpart
    /// of Work_Center_Name.
    /// </summary>
    public string FnWorkCenterGUID(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkCenterGUID;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnIsTroubleTicket(true) gives "WorkOrderListView.IsTroubleTicket"; this column fills a
    /// nullable Boolean.
    /// </summary>
    public string FnIsTroubleTicket(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdIsTroubleTicket;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnResourceMgr(true) gives "WorkOrderListView.Resource_Mgr"; the short form Mgr is kept in
    /// the column, method and property alike.
    /// </summary>
    public string FnResourceMgr(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdResourceMgr;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnAssignedUser(true) gives "WorkOrderListView.Assigned_User", a string column.
    /// </summary>
    public string FnAssignedUser(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdAssignedUser;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnDescription() gives "Description" unchanged, because this column name has no underscores
    /// to set it apart from the property.
    /// </summary>
    public string FnDescription(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdDescription;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnPortalRequest(true) gives "WorkOrderListView.Portal_Request"; the column maps to a string
    /// property, not to a Boolean.
    /// </summary>
    public string FnPortalRequest(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdPortalRequest;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// The thirty FnOrderTroubleMiscN methods follow one pattern, with N running from 1 to 30;
    /// FnOrderTroubleMisc1(true) gives "WorkOrderListView.Order_Trouble_Misc_1".
    /// </summary>
    public string FnOrderTroubleMisc1(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc1;

      // Same rule as every Fn method: the view name and a dot are added only for true.
      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc2(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc2;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc3(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc3;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc4(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc4;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc5(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc5;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc6(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc6;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc7(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc7;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc8(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc8;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc9(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc9;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// Numbers are not zero-padded, so FnOrderTroubleMisc10() gives "Order_Trouble_Misc_10", which
    /// comes before "Order_Trouble_Misc_2" in an ordinal text sort.
    /// </summary>
    public string FnOrderTroubleMisc10(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc10;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc11(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc11;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc12(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc12;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc13(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc13;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc14(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc14;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnOrderTroubleMisc15(true) gives "WorkOrderListView.Order_Trouble_Misc_15".
    /// </summary>
    public string FnOrderTroubleMisc15(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc15;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc16(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc16;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc17(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc17;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc18(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc18;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc19(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc19;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnOrderTroubleMisc20() gives "Order_Trouble_Misc_20"; no method takes the number as an
    /// argument, so naming several Misc columns takes one call per number.
    /// </summary>
    public string FnOrderTroubleMisc20(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc20;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc21(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc21;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc22(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc22;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc23(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc23;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc24(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc24;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// FnOrderTroubleMisc25(true) gives "WorkOrderListView.Order_Trouble_Misc_25".
    /// </summary>
    public string FnOrderTroubleMisc25(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc25;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc26(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc26;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc27(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc27;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc28(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc28;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    public string FnOrderTroubleMisc29(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc29;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }

    /// <summary>
    /// This is the last of the series, and FnOrderTroubleMisc30(true) gives
    /// "WorkOrderListView.Order_Trouble_Misc_30". A 31st column would need a new constant, method
    /// and property.
    /// </summary>
    public string FnOrderTroubleMisc30(bool includeTableName = false)
    {
      string name = Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc30;

      if (includeTableName == true)
        name = Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName + "." + name;

      return name;
    }
  } // end class SchemaName

  /// <summary>
  /// Represents one row of the view. Each mapped property carries two Column attributes naming the
  /// same SchemaDef constant: one from the program's reflection namespace and one NPoco-style.
  /// Under NPoco's ExplicitColumns convention, only properties marked Column are mapped, so a
  /// property added without those attributes is not read from the view. Serializable marks the type
  /// for .NET runtime serialization.
  /// </summary>
  [Serializable]
  [Unique.Utilities.DTO.Reflection.TableOrView(Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName)]
  [Unique.Lib.NPoco.TableName(Unique.DTO.View.WorkOrderListView.SchemaDef.TableOrViewName)]
  [Unique.Lib.NPoco.ExplicitColumns]
  public class DTOBasic : Unique.CoreBase.DTO.GUIDField, Unique.CoreBase.DTO.IDTOBase
  {
    /// <summary>
    /// Key property, a non-nullable Guid; a new DTOBasic holds Guid.Empty until the value is set or
    /// read from a row.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdGUID)]
    public System.Guid GUID { get; set; }

    /// <summary>
    /// OrderNumber and AlternateOrderNumber are strings, so both are null on a new instance.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderNumber)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderNumber)]
    public System.String OrderNumber { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdAlternateOrderNumber)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdAlternateOrderNumber)]
    public System.String AlternateOrderNumber { get; set; }

    /// <summary>
    /// OpenDate, DueDate and CloseDate are nullable DateTime values, so HasValue tells a missing
    /// date from a real one without a sentinel such as DateTime.MinValue.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOpenDate)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOpenDate)]
    public System.Nullable<System.DateTime> OpenDate { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdDueDate)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdDueDate)]
    public System.Nullable<System.DateTime> DueDate { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdCloseDate)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdCloseDate)]
    public System.Nullable<System.DateTime> CloseDate { get; set; }

    /// <summary>
    /// These are nullable decimals; this class leaves a null total as null and never turns it into
    /// zero.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdTotalHoursOpen)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdTotalHoursOpen)]
    public System.Nullable<decimal> TotalHoursOpen { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdTotalHoursPastDue)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdTotalHoursPastDue)]
    public System.Nullable<decimal> TotalHoursPastDue { get; set; }

    /// <summary>
    /// WorkFlowGUID is nullable, unlike GUID and SiteGUID, so it can be absent on a row.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkFlowGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkFlowGUID)]
    public System.Nullable<System.Guid> WorkFlowGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkOrderCategory)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkOrderCategory)]
    public System.String WorkOrderCategory { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkCenterName)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkCenterName)]
    public System.String WorkCenterName { get; set; }

    /// <summary>
    /// The property name CreatedbyUserGUID reaches the column Created_by_User_GUID through the
    /// attributes, not by matching names.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdCreatedbyUserGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdCreatedbyUserGUID)]
    public System.Nullable<System.Guid> CreatedbyUserGUID { get; set; }

    /// <summary>
    /// A non-nullable Byte that holds 0 to 255; a new instance starts at 0.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdCurrentStatus)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdCurrentStatus)]
    public System.Byte CurrentStatus { get; set; }

    /// <summary>
    /// Non-nullable, so a new instance holds Guid.Empty rather than null, and an unset site cannot
    /// be told apart from one read as Guid.Empty.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdSiteGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdSiteGUID)]
    public System.Guid SiteGUID { get; set; }

    /// <summary>
    /// From SwitchGUID through AccountGUID, the identifiers are nullable, so each may be null on a
    /// row.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdSwitchGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdSwitchGUID)]
    public System.Nullable<System.Guid> SwitchGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdBuildingGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdBuildingGUID)]
    public System.Nullable<System.Guid> BuildingGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrganizationGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrganizationGUID)]
    public System.Nullable<System.Guid> OrganizationGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdSubscriberGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdSubscriberGUID)]
    public System.Nullable<System.Guid> SubscriberGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdAccountGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdAccountGUID)]
    public System.Nullable<System.Guid> AccountGUID { get; set; }

    /// <summary>
    /// ContactName and ContactPhone are plain strings, and this class applies no length or format
    /// checks to them.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdContactName)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdContactName)]
    public System.String ContactName { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdContactPhone)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdContactPhone)]
    public System.String ContactPhone { get; set; }

    /// <summary>
    /// SentToUserGUID and WorkCenterGUID are nullable identifiers, null on a new instance.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdSentToUserGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdSentToUserGUID)]
    public System.Nullable<System.Guid> SentToUserGUID { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkCenterGUID)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdWorkCenterGUID)]
    public System.Nullable<System.Guid> WorkCenterGUID { get; set; }

    /// <summary>
    /// A three-state flag that is true, false or null; code that tests it must decide how to treat
    /// null.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdIsTroubleTicket)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdIsTroubleTicket)]
    public System.Nullable<System.Boolean> IsTroubleTicket { get; set; }

    /// <summary>
    /// ResourceMgr and AssignedUser are strings rather than identifiers, unlike SentToUserGUID.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdResourceMgr)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdResourceMgr)]
    public System.String ResourceMgr { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdAssignedUser)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdAssignedUser)]
    public System.String AssignedUser { get; set; }

    /// <summary>
    /// As far as this class goes, Description is a string with no length limit.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdDescription)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdDescription)]
    public System.String Description { get; set; }

    /// <summary>
    /// PortalRequest is a string, not a Boolean flag.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdPortalRequest)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdPortalRequest)]
    public System.String PortalRequest { get; set; }

    /// <summary>
    /// OrderTroubleMisc1 to OrderTroubleMisc30 are all strings, mapped one to one onto
    /// Order_Trouble_Misc_1 to Order_Trouble_Misc_30.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc1)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc1)]
    public System.String OrderTroubleMisc1 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc2)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc2)]
    public System.String OrderTroubleMisc2 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc3)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc3)]
    public System.String OrderTroubleMisc3 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc4)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc4)]
    public System.String OrderTroubleMisc4 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc5)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc5)]
    public System.String OrderTroubleMisc5 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc6)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc6)]
    public System.String OrderTroubleMisc6 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc7)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc7)]
    public System.String OrderTroubleMisc7 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc8)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc8)]
    public System.String OrderTroubleMisc8 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc9)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc9)]
    public System.String OrderTroubleMisc9 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc10)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc10)]
    public System.String OrderTroubleMisc10 { get; set; }

    /// <summary>
    /// Each Misc property is reached only by its own name; no indexer or array covers the thirty.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc11)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc11)]
    public System.String OrderTroubleMisc11 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc12)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc12)]
    public System.String OrderTroubleMisc12 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc13)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc13)]
    public System.String OrderTroubleMisc13 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc14)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc14)]
    public System.String OrderTroubleMisc14 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc15)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc15)]
    public System.String OrderTroubleMisc15 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc16)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc16)]
    public System.String OrderTroubleMisc16 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc17)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc17)]
    public System.String OrderTroubleMisc17 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc18)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc18)]
    public System.String OrderTroubleMisc18 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc19)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc19)]
    public System.String OrderTroubleMisc19 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc20)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc20)]
    public System.String OrderTroubleMisc20 { get; set; }

    /// <summary>
    /// Like the other Misc properties, OrderTroubleMisc21 is null on a new instance.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc21)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc21)]
    public System.String OrderTroubleMisc21 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc22)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc22)]
    public System.String OrderTroubleMisc22 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc23)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc23)]
    public System.String OrderTroubleMisc23 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc24)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc24)]
    public System.String OrderTroubleMisc24 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc25)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc25)]
    public System.String OrderTroubleMisc25 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc26)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc26)]
    public System.String OrderTroubleMisc26 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc27)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc27)]
    public System.String OrderTroubleMisc27 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc28)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc28)]
    public System.String OrderTroubleMisc28 { get; set; }

    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc29)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc29)]
    public System.String OrderTroubleMisc29 { get; set; }

    /// <summary>
    /// This is the last mapped property; any property added after it needs both Column attributes
    /// to be read.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc30)]
    [Unique.Lib.NPoco.Column(Unique.DTO.View.WorkOrderListView.SchemaDef.FdOrderTroubleMisc30)]
    public System.String OrderTroubleMisc30 { get; set; }

    /// <summary>
    /// Returns a shallow copy made by MemberwiseClone. Each property declared here is a value type
    /// or an immutable string, so changing a property on the copy does not change the original.
    /// Fields inherited from GUIDField are copied in the same shallow way.
    /// </summary>
    public Unique.DTO.View.WorkOrderListView.DTOBasic Copy()
    {
      return (Unique.DTO.View.WorkOrderListView.DTOBasic)this.MemberwiseClone();
    }
  } // end class DTOBasic

  /// <summary>
  /// Declares no members, so all query behavior comes from CommonQuery, fixed here to DTOBasic as
  /// the row type.
  /// </summary>
  public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<Unique.DTO.View.WorkOrderListView.DTOBasic>
  {
  } // end class Query
} // end namespace
