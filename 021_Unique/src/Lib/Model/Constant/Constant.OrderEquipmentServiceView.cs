/*
 * Names the OrderEquipmentServiceView table and its 37 columns for code that builds or reads
 * queries on it. Fields and Field list the same strings in the same order. That order is five
 * order columns, thirty numbered Order_Trouble_Misc columns, then IsTroubleTicket and
 * Current_Status.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrderEquipmentServiceView
    {
        /// <summary>
        /// Being const, the name is compiled into each caller, so a rename needs those callers
        /// rebuilt.
        /// </summary>
        public const string TableName = "OrderEquipmentServiceView";
        /// <summary>
        /// Counted, that is 5 + 30 + 2 = 37 entries. The Misc columns occupy indexes 5 to 34
        /// counting from zero, so Order_Trouble_Misc_n sits at index n + 4; for example, Misc_1 is
        /// at 5.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "Order_Number", "Total_One_Time_Cost", "Open_Date", "Close_Date", "Order_Trouble_Misc_1", "Order_Trouble_Misc_2", "Order_Trouble_Misc_3", "Order_Trouble_Misc_4", "Order_Trouble_Misc_5", "Order_Trouble_Misc_6", "Order_Trouble_Misc_7", "Order_Trouble_Misc_8", "Order_Trouble_Misc_9", "Order_Trouble_Misc_10", "Order_Trouble_Misc_11", "Order_Trouble_Misc_12", "Order_Trouble_Misc_13", "Order_Trouble_Misc_14", "Order_Trouble_Misc_15", "Order_Trouble_Misc_16", "Order_Trouble_Misc_17", "Order_Trouble_Misc_18", "Order_Trouble_Misc_19", "Order_Trouble_Misc_20", "Order_Trouble_Misc_21", "Order_Trouble_Misc_22", "Order_Trouble_Misc_23", "Order_Trouble_Misc_24", "Order_Trouble_Misc_25", "Order_Trouble_Misc_26", "Order_Trouble_Misc_27", "Order_Trouble_Misc_28", "Order_Trouble_Misc_29", "Order_Trouble_Misc_30", "IsTroubleTicket", "Current_Status" };

        /// <summary>
        /// Each constant's text equals its name, which turns a misspelt column into a compile error
        /// instead of a failed query.
        /// </summary>
        public static class Field
        {
			public const string GUID = "GUID";
			public const string Order_Number = "Order_Number";
			public const string Total_One_Time_Cost = "Total_One_Time_Cost";
			public const string Open_Date = "Open_Date";
			public const string Close_Date = "Close_Date";
			/// <summary>
			/// The numbering runs from 1 to 30 with no gaps and no Misc_0, so a name formed as
			/// "Order_Trouble_Misc_" plus a number matches a column only for 1 through 30.
			/// </summary>
			public const string Order_Trouble_Misc_1 = "Order_Trouble_Misc_1";
			public const string Order_Trouble_Misc_2 = "Order_Trouble_Misc_2";
			public const string Order_Trouble_Misc_3 = "Order_Trouble_Misc_3";
			public const string Order_Trouble_Misc_4 = "Order_Trouble_Misc_4";
			public const string Order_Trouble_Misc_5 = "Order_Trouble_Misc_5";
			public const string Order_Trouble_Misc_6 = "Order_Trouble_Misc_6";
			public const string Order_Trouble_Misc_7 = "Order_Trouble_Misc_7";
			public const string Order_Trouble_Misc_8 = "Order_Trouble_Misc_8";
			public const string Order_Trouble_Misc_9 = "Order_Trouble_Misc_9";
			public const string Order_Trouble_Misc_10 = "Order_Trouble_Misc_10";
			public const string Order_Trouble_Misc_11 = "Order_Trouble_Misc_11";
			public const string Order_Trouble_Misc_12 = "Order_Trouble_Misc_12";
			public const string Order_Trouble_Misc_13 = "Order_Trouble_Misc_13";
			public const string Order_Trouble_Misc_14 = "Order_Trouble_Misc_14";
			public const string Order_Trouble_Misc_15 = "Order_Trouble_Misc_15";
			public const string Order_Trouble_Misc_16 = "Order_Trouble_Misc_16";
			public const string Order_Trouble_Misc_17 = "Order_Trouble_Misc_17";
			public const string Order_Trouble_Misc_18 = "Order_Trouble_Misc_18";
			public const string Order_Trouble_Misc_19 = "Order_Trouble_Misc_19";
			public const string Order_Trouble_Misc_20 = "Order_Trouble_Misc_20";
			public const string Order_Trouble_Misc_21 = "Order_Trouble_Misc_21";
			public const string Order_Trouble_Misc_22 = "Order_Trouble_Misc_22";
			public const string Order_Trouble_Misc_23 = "Order_Trouble_Misc_23";
			public const string Order_Trouble_Misc_24 = "Order_Trouble_Misc_24";
			public const string Order_Trouble_Misc_25 = "Order_Trouble_Misc_25";
			public const string Order_Trouble_Misc_26 = "Order_Trouble_Misc_26";
			public const string Order_Trouble_Misc_27 = "Order_Trouble_Misc_27";
			public const string Order_Trouble_Misc_28 = "Order_Trouble_Misc_28";
			public const string Order_Trouble_Misc_29 = "Order_Trouble_Misc_29";
			public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
			/// <summary>
			/// IsTroubleTicket is written without underscores, while Current_Status keeps one,
			/// matching the spelling of OrderTrouble's column of that name.
			/// </summary>
			public const string IsTroubleTicket = "IsTroubleTicket";
			public const string Current_Status = "Current_Status";
		}
    }
}
