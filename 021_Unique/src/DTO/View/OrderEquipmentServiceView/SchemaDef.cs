/*
 * Holds the name of the OrderEquipmentServiceView view and the exact database column names it
 * exposes as string constants, so query text can name columns without repeating literals. Each Fd
 * value is the database spelling with underscores, which differs from the property-style spelling
 * of the constant names.
 */
namespace Unique.DTO.View.OrderEquipmentServiceView
{
    /// <summary>
    /// Because every member is a const, its value is embedded in calling assemblies when they are
    /// compiled, so a changed column name reaches them only after they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "OrderEquipmentServiceView";
        public const string FdGUID = "GUID";
        public const string FdOrderNumber = "Order_Number";
        public const string FdTotalOneTimeCost = "Total_One_Time_Cost";
        public const string FdOpenDate = "Open_Date";
        public const string FdCloseDate = "Close_Date";
        /// <summary>
        /// Thirty numbered columns, Order_Trouble_Misc_1 through Order_Trouble_Misc_30, follow one
        /// pattern, and each constant's suffix matches its column's suffix one for one.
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
        /// <summary>
        /// Unlike the other constants, this column name has no underscores, so it cannot be derived
        /// from the constant name by inserting them between words.
        /// </summary>
        public const string FdIsTroubleTicket = "IsTroubleTicket";
        public const string FdCurrentStatus = "Current_Status";
    }
}
