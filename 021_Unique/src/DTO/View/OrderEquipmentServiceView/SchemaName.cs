/*
 * Returns the OrderEquipmentServiceView name and the names of its thirty-seven columns, matching
 * the Column attributes on DTOBasic in this namespace. Each Fn method starts from its own
 * hard-coded column literal and prepends TableOrViewName() and a dot only when asked. The view
 * name is therefore written once, and every qualified form follows it. The methods keep no state
 * and call nothing but TableOrViewName, so calls need no order and any instance gives the same
 * strings.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.OrderEquipmentServiceView
{
    /// <summary>
    /// The members are instance methods rather than statics, so callers need an instance even
    /// though the class holds no fields.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// This is the one place the view name appears for the qualified forms below; changing this
        /// literal changes the prefix of all thirty-seven Fn results.
        /// </summary>
        public string TableOrViewName()
        {
            return "OrderEquipmentServiceView";
        }


        /// <summary>
        /// FnGUID() returns "GUID"; FnGUID(true) returns "OrderEquipmentServiceView.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string tmp = "GUID";

            // Only the true branch touches tmp, so the default call returns the literal unchanged.
            if (includeTableName)
            {
                // The prefix is the bare view name and a dot; no schema, alias, quotes or brackets
                // are added.
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// Column names here keep their underscores while method names drop them, so FnOrderNumber
        /// returns "Order_Number".
        /// </summary>
        public string FnOrderNumber(bool includeTableName = false)
        {
            string tmp = "Order_Number";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// FnTotalOneTimeCost(true) gives "OrderEquipmentServiceView.Total_One_Time_Cost", the
        /// column that DTOBasic maps to its nullable decimal TotalOneTimeCost.
        /// </summary>
        public string FnTotalOneTimeCost(bool includeTableName = false)
        {
            string tmp = "Total_One_Time_Cost";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// FnOpenDate and FnCloseDate name the two nullable date columns, Open_Date and Close_Date.
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            string tmp = "Open_Date";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// Close_Date is nullable in DTOBasic, but this method returns only its name and knows
        /// nothing about types or values.
        /// </summary>
        public string FnCloseDate(bool includeTableName = false)
        {
            string tmp = "Close_Date";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// FnOrderTroubleMisc1 to FnOrderTroubleMisc30 differ only in the number that follows the
        /// final underscore of the column name; FnOrderTroubleMisc1() returns
        /// "Order_Trouble_Misc_1".
        /// </summary>
        public string FnOrderTroubleMisc1(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_1";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// FnOrderTroubleMisc2(true) returns "OrderEquipmentServiceView.Order_Trouble_Misc_2".
        /// </summary>
        public string FnOrderTroubleMisc2(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_2";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc3(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_3";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc4(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_4";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc5(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_5";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc6(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_6";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc7(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_7";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc8(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_8";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc9(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_9";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// The two-digit methods work the same way: FnOrderTroubleMisc10(true) returns
        /// "OrderEquipmentServiceView.Order_Trouble_Misc_10".
        /// </summary>
        public string FnOrderTroubleMisc10(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_10";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc11(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_11";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc12(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_12";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc13(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_13";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc14(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_14";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// FnOrderTroubleMisc15 returns "Order_Trouble_Misc_15" bare, or
        /// "OrderEquipmentServiceView.Order_Trouble_Misc_15" when qualified. Its literal must stay
        /// equal to the Column attribute on OrderTroubleMisc15 in DTOBasic.
        /// </summary>
        public string FnOrderTroubleMisc15(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_15";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc16(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_16";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc17(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_17";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc18(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_18";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc19(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_19";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// FnOrderTroubleMisc20() returns "Order_Trouble_Misc_20". Since the thirty names differ
        /// only in their digits, a changed digit in one of these literals still names a real
        /// column, just a different one.
        /// </summary>
        public string FnOrderTroubleMisc20(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_20";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc21(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_21";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc22(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_22";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc23(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_23";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc24(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_24";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc25(bool includeTableName = false)
        {
            // Qualifying adds 26 characters, 25 for the view name and one for the dot. So
            // "Order_Trouble_Misc_25" (21 characters) becomes a 47-character string.
            string tmp = "Order_Trouble_Misc_25";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc26(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_26";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc27(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_27";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc28(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_28";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnOrderTroubleMisc29(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_29";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// Misc 30 is the last numbered column. A column Order_Trouble_Misc_31 would need its own
        /// method here, since no method takes the number as an argument.
        /// </summary>
        public string FnOrderTroubleMisc30(bool includeTableName = false)
        {
            string tmp = "Order_Trouble_Misc_30";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// FnIsTroubleTicket returns "IsTroubleTicket"; this column and GUID are the two written
        /// without underscores, so their method and column names match directly.
        /// </summary>
        public string FnIsTroubleTicket(bool includeTableName = false)
        {
            string tmp = "IsTroubleTicket";

            if (includeTableName)
            {
                // As in every method here, the qualified form takes its prefix from
                // TableOrViewName() rather than from a second literal.
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// Current_Status is the last column, and FnCurrentStatus(true) returns
        /// "OrderEquipmentServiceView.Current_Status".
        /// </summary>
        public string FnCurrentStatus(bool includeTableName = false)
        {
            string tmp = "Current_Status";

            if (includeTableName)
            {
                // Qualification is a plain concatenation done on each request, so every call with
                // true builds a new string.
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }
    }
}
