/*
 * Supplies the column names of the WorkOrderMainWorkCenter view as string constants, and as
 * methods that can put the view name in front of them. SchemaDef holds one const per column plus
 * the view name. SchemaName reads those constants and, when includeTableName is true, joins view
 * name and column with a dot, giving for example "WorkOrderMainWorkCenter.Order_Number".
 * SchemaName keeps no state, so any instance returns the same strings and its methods can be
 * called in any order. Names come back bare, with no quoting or escaping added.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
namespace Unique.DTO.View.WorkOrderMainWorkCenter
{
    /// <summary>
    /// These are compile-time constants, which C# copies into every assembly that reads them, so
    /// changing one means rebuilding those callers as well. Each Fd value must match the view's
    /// column spelling exactly, underscores and letter case included, because it is used as is.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Every SchemaName method below uses this as its prefix, so changing it here changes all
        /// qualified names at once.
        /// </summary>
        public const string TableOrViewName = "WorkOrderMainWorkCenter";

        /// <summary>
        /// Spellings are mixed: this name has no underscores while the next one has them, so the
        /// constant's own name does not show the column's real form.
        /// </summary>
        public const string FdSentToWorkCenterUserGUID = "SentToWorkCenterUserGUID";
        public const string FdWorkCenterStatus = "Work_Center_Status";
        public const string FdGUID = "GUID";
        public const string FdOrderNumber = "Order_Number";
        public const string FdAlternateOrderNumber = "Alternate_Order_Number";
        public const string FdOpenDate = "Open_Date";
        public const string FdDueDate = "Due_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdTotalHoursOpen = "Total_Hours_Open";
        public const string FdTotalHoursPastDue = "Total_Hours_Past_Due";
        public const string FdWorkFlowGUID = "WorkFlowGUID";
        public const string FdWorkOrderCategory = "Work_Order_Category";
        public const string FdWorkCenterName = "Work_Center_Name";
        /// <summary>
        /// The column name has a lower-case "by"; it is passed on verbatim, so any change must
        /// follow the view's actual spelling.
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
        public const string FdResourceMgr = "Resource_Mgr";
        public const string FdAssignedUser = "Assigned_User";
        public const string FdDescription = "Description";
        public const string FdPortalRequest = "Portal_Request";
        /// <summary>
        /// Thirty numbered columns follow, Order_Trouble_Misc_1 through Order_Trouble_Misc_30, and
        /// each has a matching Fn method in SchemaName.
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
        /// This is the last of the numbered series; SchemaName's list likewise ends at
        /// FnOrderTroubleMisc30.
        /// </summary>
        public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";


    }
    /// <summary>
    /// Holds only instance methods and no fields: create it with new SchemaName() and call any
    /// method, and the result depends only on the includeTableName argument. Each Fn method starts
    /// from the bare constant and rewrites it only when a prefix is asked for.
    /// </summary>
    public class SchemaName  
    {
        /// <summary>
        /// Takes no flag and returns the bare view name, the same string every Fn method puts
        /// before the dot.
        /// </summary>
        public string TableOrViewName()
        {
            // Qualified with the namespace so it reads this view's SchemaDef; the unqualified
            // SchemaDef in the Fn methods resolves to the same class.
            return WorkOrderMainWorkCenter.SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// With the default false this returns "SentToWorkCenterUserGUID"; with true it returns
        /// "WorkOrderMainWorkCenter.SentToWorkCenterUserGUID".
        /// </summary>
        public string FnSentToWorkCenterUserGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdSentToWorkCenterUserGUID;
            // A dot-qualified name tells SQL which source a column comes from, which matters when
            // a joined table has a column of the same name. Only the true path builds a new
            // string; the false path returns the constant itself.
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Work_Center_Status", or "WorkOrderMainWorkCenter.Work_Center_Status" when
        /// includeTableName is true.
        /// </summary>
        public string FnWorkCenterStatus(bool includeTableName = false)
        {
            string field = SchemaDef.FdWorkCenterStatus;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "GUID" or "WorkOrderMainWorkCenter.GUID". GUID is a common column name, so the
        /// prefixed form keeps a join unambiguous.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Order_Number"; with the flag set it returns
        /// "WorkOrderMainWorkCenter.Order_Number".
        /// </summary>
        public string FnOrderNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderNumber;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Alternate_Order_Number", with "WorkOrderMainWorkCenter." in front when the flag
        /// is true.
        /// </summary>
        public string FnAlternateOrderNumber(bool includeTableName = false)
        {
            string field = SchemaDef.FdAlternateOrderNumber;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Open_Date", or "WorkOrderMainWorkCenter.Open_Date" with the flag set.
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdOpenDate;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Due_Date", or "WorkOrderMainWorkCenter.Due_Date" when qualified.
        /// </summary>
        public string FnDueDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdDueDate;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Close_Date", or "WorkOrderMainWorkCenter.Close_Date" when qualified.
        /// </summary>
        public string FnCloseDate(bool includeTableName = false)
        {
            string field = SchemaDef.FdCloseDate;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Total_Hours_Open"; passing true returns
        /// "WorkOrderMainWorkCenter.Total_Hours_Open".
        /// </summary>
        public string FnTotalHoursOpen(bool includeTableName = false)
        {
            string field = SchemaDef.FdTotalHoursOpen;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Total_Hours_Past_Due"; passing true returns
        /// "WorkOrderMainWorkCenter.Total_Hours_Past_Due".
        /// </summary>
        public string FnTotalHoursPastDue(bool includeTableName = false)
        {
            string field = SchemaDef.FdTotalHoursPastDue;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "WorkFlowGUID", which has no underscores, or
        /// "WorkOrderMainWorkCenter.WorkFlowGUID" when qualified.
        /// </summary>
        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdWorkFlowGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Work_Order_Category", or the same name after "WorkOrderMainWorkCenter." when
        /// the flag is true.
        /// </summary>
        public string FnWorkOrderCategory(bool includeTableName = false)
        {
            string field = SchemaDef.FdWorkOrderCategory;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Work_Center_Name", or "WorkOrderMainWorkCenter.Work_Center_Name" when
        /// qualified.
        /// </summary>
        public string FnWorkCenterName(bool includeTableName = false)
        {
            string field = SchemaDef.FdWorkCenterName;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Created_by_User_GUID" with the lower-case "by", or that name prefixed with
        /// "WorkOrderMainWorkCenter.".
        /// </summary>
        public string FnCreatedbyUserGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdCreatedbyUserGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Current_Status", or "WorkOrderMainWorkCenter.Current_Status" with the flag set.
        /// </summary>
        public string FnCurrentStatus(bool includeTableName = false)
        {
            string field = SchemaDef.FdCurrentStatus;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "SiteGUID", or "WorkOrderMainWorkCenter.SiteGUID" when qualified.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdSiteGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "SwitchGUID", or "WorkOrderMainWorkCenter.SwitchGUID" when qualified.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdSwitchGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "BuildingGUID", or "WorkOrderMainWorkCenter.BuildingGUID" when qualified.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdBuildingGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "OrganizationGUID", or "WorkOrderMainWorkCenter.OrganizationGUID" when
        /// qualified.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "SubscriberGUID", or "WorkOrderMainWorkCenter.SubscriberGUID" when qualified.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdSubscriberGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "AccountGUID", or "WorkOrderMainWorkCenter.AccountGUID" when qualified.
        /// </summary>
        public string FnAccountGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdAccountGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Contact_Name", or "WorkOrderMainWorkCenter.Contact_Name" with the flag set.
        /// </summary>
        public string FnContactName(bool includeTableName = false)
        {
            string field = SchemaDef.FdContactName;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Contact_Phone", or "WorkOrderMainWorkCenter.Contact_Phone" with the flag set.
        /// </summary>
        public string FnContactPhone(bool includeTableName = false)
        {
            string field = SchemaDef.FdContactPhone;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "SentToUserGUID"; this differs from the first method's
        /// "SentToWorkCenterUserGUID", so take care to pick the right one.
        /// </summary>
        public string FnSentToUserGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdSentToUserGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "WorkCenterGUID", or "WorkOrderMainWorkCenter.WorkCenterGUID" when qualified.
        /// </summary>
        public string FnWorkCenterGUID(bool includeTableName = false)
        {
            string field = SchemaDef.FdWorkCenterGUID;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "IsTroubleTicket", or "WorkOrderMainWorkCenter.IsTroubleTicket" when qualified.
        /// </summary>
        public string FnIsTroubleTicket(bool includeTableName = false)
        {
            string field = SchemaDef.FdIsTroubleTicket;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Resource_Mgr" as spelled in the view, or that name prefixed with
        /// "WorkOrderMainWorkCenter.".
        /// </summary>
        public string FnResourceMgr(bool includeTableName = false)
        {
            string field = SchemaDef.FdResourceMgr;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Assigned_User", or "WorkOrderMainWorkCenter.Assigned_User" with the flag set.
        /// </summary>
        public string FnAssignedUser(bool includeTableName = false)
        {
            string field = SchemaDef.FdAssignedUser;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Description"; qualifying it gives "WorkOrderMainWorkCenter.Description", which
        /// is useful because such a plain name often recurs in joined tables.
        /// </summary>
        public string FnDescription(bool includeTableName = false)
        {
            string field = SchemaDef.FdDescription;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Returns "Portal_Request", or "WorkOrderMainWorkCenter.Portal_Request" when qualified.
        /// </summary>
        public string FnPortalRequest(bool includeTableName = false)
        {
            string field = SchemaDef.FdPortalRequest;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// The first of thirty numbered methods: FnOrderTroubleMisc1(true) gives
        /// "WorkOrderMainWorkCenter.Order_Trouble_Misc_1", and the default gives
        /// "Order_Trouble_Misc_1".
        /// </summary>
        public string FnOrderTroubleMisc1(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc1;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_2", prefixed when the flag is true.
        /// </summary>
        public string FnOrderTroubleMisc2(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc2;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_3", prefixed when the flag is true.
        /// </summary>
        public string FnOrderTroubleMisc3(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc3;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_4", prefixed when the flag is true.
        /// </summary>
        public string FnOrderTroubleMisc4(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc4;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_5", prefixed when the flag is true.
        /// </summary>
        public string FnOrderTroubleMisc5(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc5;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_6", prefixed when the flag is true.
        /// </summary>
        public string FnOrderTroubleMisc6(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc6;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_7", prefixed when the flag is true.
        /// </summary>
        public string FnOrderTroubleMisc7(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc7;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_8", prefixed when the flag is true.
        /// </summary>
        public string FnOrderTroubleMisc8(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc8;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_9", prefixed when the flag is true.
        /// </summary>
        public string FnOrderTroubleMisc9(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc9;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_10"; the number is written without a leading zero, so it must
        /// not be padded.
        /// </summary>
        public string FnOrderTroubleMisc10(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc10;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_11", or "WorkOrderMainWorkCenter.Order_Trouble_Misc_11".
        /// </summary>
        public string FnOrderTroubleMisc11(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc11;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_12", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc12(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc12;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_13", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc13(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc13;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_14", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc14(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc14;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_15", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc15(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc15;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_16", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc16(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc16;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_17", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc17(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc17;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_18", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc18(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc18;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_19", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc19(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc19;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_20", or "WorkOrderMainWorkCenter.Order_Trouble_Misc_20".
        /// </summary>
        public string FnOrderTroubleMisc20(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc20;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_21", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc21(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc21;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_22", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc22(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc22;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_23", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc23(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc23;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_24", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc24(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc24;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_25", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc25(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc25;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_26", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc26(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc26;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_27", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc27(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc27;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_28", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc28(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc28;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// Gives "Order_Trouble_Misc_29", or the same name with the view prefix.
        /// </summary>
        public string FnOrderTroubleMisc29(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc29;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
        /// <summary>
        /// The last numbered method: "Order_Trouble_Misc_30", or
        /// "WorkOrderMainWorkCenter.Order_Trouble_Misc_30" when includeTableName is true.
        /// </summary>
        public string FnOrderTroubleMisc30(bool includeTableName = false)
        {
            string field = SchemaDef.FdOrderTroubleMisc30;
            if (includeTableName)
                field = WorkOrderMainWorkCenter.SchemaDef.TableOrViewName + "."  + field;
            return field;
        }
    }

}
