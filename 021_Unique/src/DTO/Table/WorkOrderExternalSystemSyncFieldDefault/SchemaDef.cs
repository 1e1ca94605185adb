/*
 * Supplies the table name and the column names of WorkOrderExternalSystemSyncFieldDefault as
 * strings, in two forms. SchemaDef exposes them as compile-time constants. SchemaName exposes one
 * instance method per column, which returns the bare name or, when asked, the name prefixed with
 * the table name and a dot. Neither class keeps any state, so the methods can be called in any
 * order and any number of times. The strings repeat those in the DTOBasic attributes, so renaming
 * a column means changing it in all three places.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.WorkOrderExternalSystemSyncFieldDefault
{
    /// <summary>
    /// Holds only constants, which C# treats as static. They are read through the type name, as in
    /// SchemaDef.FdGUID, and an instance made by the constructor carries nothing.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Being const, this value and the Fd constants below are copied into each calling assembly
        /// at compile time. A change here only takes effect in other assemblies once they are
        /// rebuilt.
        /// </summary>
        public const string TableOrViewName = "WorkOrderExternalSystemSyncFieldDefault";

        /// <summary>
        /// Each Fd constant holds the column name as stored, with underscores where the column has
        /// them, not the DTOBasic property name. For example, FdCreatedByUserGUID is
        /// Created_By_User_GUID, not CreatedByUserGUID.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdWorkOrderExternalSystemSyncMainGUID = "WorkOrderExternalSystemSyncMainGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdWorkFlowGUID = "WorkFlowGUID";
        public const string FdDescription = "Description";
        public const string FdCreatedByUserGUID = "Created_By_User_GUID";
        public const string FdOpenDate = "Open_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdCurrentStatus = "Current_Status";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdAccountGUID = "AccountGUID";
        public const string FdAlternateOrderNumber = "Alternate_Order_Number";
        public const string FdContactName = "Contact_Name";
        public const string FdContactPhone = "Contact_Phone";
        public const string FdIsTroubleTicket = "IsTroubleTicket";
        /// <summary>
        /// The casing TCOGuid differs from the GUID suffix of the other columns, and it is the same
        /// string the DTOBasic attributes use.
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";
        public const string FdDueDate = "Due_Date";
        public const string FdWorkOrderCategoryGUID = "WorkOrderCategoryGUID";
        /// <summary>
        /// The thirty misc column names are numbered 1 to 30 without zero padding, so
        /// Order_Trouble_Misc_10 sorts before Order_Trouble_Misc_2 in a plain string ordering.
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
        /// The Fd constants cover the same thirty misc columns as DTOBasic, numbered 1 to 30.
        /// </summary>
        public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";

        /// <summary>
        /// The constructor is empty because the class has no instance members to set up.
        /// </summary>
        public SchemaDef()
        {
        }
    }
    /// <summary>
    /// Gives the same names as SchemaDef through instance methods, so a caller needs an object, as
    /// in new SchemaName().FnGUID(). Each Fn method builds its result the same way: it starts from
    /// the bare column name and, only when includeTableName is true, puts the table name and a dot
    /// in front. No quoting or escaping is added.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns its own literal rather than reading SchemaDef.TableOrViewName, so the two
        /// strings have to be changed together.
        /// </summary>
        public string TableOrViewName()
        {
            return "WorkOrderExternalSystemSyncFieldDefault";
        }

        /// <summary>
        /// Example: FnGUID() and FnGUID(false) return GUID, while FnGUID(true) returns
        /// WorkOrderExternalSystemSyncFieldDefault.GUID. The prefixed form tells this table's
        /// column apart from a same-named column when a query joins several tables.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            // The table name is written into each interpolated string rather than passed in, so a
            // query alias is never applied. A caller that needs an alias must take the bare name
            // and prefix it itself.
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            // With includeTableName false, the result equals the matching Fd constant, here
            // FdGUID.
            return name;
        }

        public string FnWorkOrderExternalSystemSyncMainGUID(bool includeTableName = false)
        {
            string name = "WorkOrderExternalSystemSyncMainGUID";
            // Only a true argument changes the name, and the change is a single concatenation made
            // on each call.
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// Returns SiteGUID, or WorkOrderExternalSystemSyncFieldDefault.SiteGUID when the flag is
        /// set, for use where another joined table has a column of the same name.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string name = "SiteGUID";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            string name = "WorkFlowGUID";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnDescription(bool includeTableName = false)
        {
            string name = "Description";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// FnCreatedByUserGUID(true) yields
        /// WorkOrderExternalSystemSyncFieldDefault.Created_By_User_GUID. That is the column name
        /// with its underscores, not the property name CreatedByUserGUID.
        /// </summary>
        public string FnCreatedByUserGUID(bool includeTableName = false)
        {
            string name = "Created_By_User_GUID";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// FnOpenDate(true) returns WorkOrderExternalSystemSyncFieldDefault.Open_Date. The date
        /// columns keep their underscores in both forms.
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            string name = "Open_Date";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnCloseDate(bool includeTableName = false)
        {
            string name = "Close_Date";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// Returns Current_Status, the column that DTOBasic.CurrentStatus maps. With the flag set,
        /// the result is WorkOrderExternalSystemSyncFieldDefault.Current_Status.
        /// </summary>
        public string FnCurrentStatus(bool includeTableName = false)
        {
            string name = "Current_Status";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnBuildingGUID(bool includeTableName = false)
        {
            string name = "BuildingGUID";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string name = "OrganizationGUID";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string name = "SubscriberGUID";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnAccountGUID(bool includeTableName = false)
        {
            string name = "AccountGUID";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// The default argument is false, so FnAlternateOrderNumber() returns
        /// Alternate_Order_Number without the table prefix.
        /// </summary>
        public string FnAlternateOrderNumber(bool includeTableName = false)
        {
            string name = "Alternate_Order_Number";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnContactName(bool includeTableName = false)
        {
            string name = "Contact_Name";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// Contact_Phone is returned as a name only, and nothing here checks that the column exists
        /// in the database.
        /// </summary>
        public string FnContactPhone(bool includeTableName = false)
        {
            string name = "Contact_Phone";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// The result matches FdIsTroubleTicket when includeTableName is false. This column is the
        /// nullable Boolean IsTroubleTicket in DTOBasic.
        /// </summary>
        public string FnIsTroubleTicket(bool includeTableName = false)
        {
            string name = "IsTroubleTicket";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// Returns TCOGuid with the same mixed casing as the constant and the DTOBasic attribute.
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string name = "TCOGuid";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnDueDate(bool includeTableName = false)
        {
            string name = "Due_Date";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnWorkOrderCategoryGUID(bool includeTableName = false)
        {
            string name = "WorkOrderCategoryGUID";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// The thirty misc methods differ only in their number: for N from 1 to 30,
        /// FnOrderTroubleMiscN returns Order_Trouble_Misc_N. So FnOrderTroubleMisc1(true) is
        /// WorkOrderExternalSystemSyncFieldDefault.Order_Trouble_Misc_1.
        /// </summary>
        public string FnOrderTroubleMisc1(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_1";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc2(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_2";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc3(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_3";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc4(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_4";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc5(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_5";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc6(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_6";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc7(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_7";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc8(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_8";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc9(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_9";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// Two-digit numbers start here. FnOrderTroubleMisc10() returns Order_Trouble_Misc_10,
        /// since the lower numbers carry no zero padding.
        /// </summary>
        public string FnOrderTroubleMisc10(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_10";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc11(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_11";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc12(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_12";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc13(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_13";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc14(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_14";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc15(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_15";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc16(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_16";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc17(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_17";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc18(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_18";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc19(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_19";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc20(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_20";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc21(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_21";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc22(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_22";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc23(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_23";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc24(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_24";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc25(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_25";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc26(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_26";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc27(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_27";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc28(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_28";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        public string FnOrderTroubleMisc29(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_29";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

        /// <summary>
        /// This is the highest misc column; there is no method or constant past number 30, in line
        /// with the thirty misc properties of DTOBasic.
        /// </summary>
        public string FnOrderTroubleMisc30(bool includeTableName = false)
        {
            string name = "Order_Trouble_Misc_30";
            if (includeTableName)
            {
                name = $"WorkOrderExternalSystemSyncFieldDefault.{name}";
            }
            return name;
        }

    }
}
