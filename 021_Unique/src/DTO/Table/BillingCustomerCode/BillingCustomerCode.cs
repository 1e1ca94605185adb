/*
 * Holds the column names of the BillingCustomerCode table as constants in SchemaDef and hands them
 * out through SchemaName, whose methods each return one name, bare or qualified with the table
 * name. SchemaName reads only SchemaDef and keeps no state, so the order of calls never matters
 * and every instance gives the same answers. The stored strings are the database spellings with
 * underscores, while the member names drop them. Because the values are const, C# copies them into
 * each assembly that uses them, so a change here reaches other assemblies only after they are
 * rebuilt.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
#pragma warning disable 0169

namespace Unique.DTO.Table.BillingCustomerCode
{
    /// <summary>
    /// Each constant is a column name exactly as spelled in the table, and TableOrViewName is the
    /// table itself. For example, FdCustomerCode holds "Customer_Code", so search by the string,
    /// not the member name, when matching against SQL or attribute text elsewhere.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// SchemaName.TableOrViewName returns this value and every qualified Fn result starts with
        /// it, so changing it alters all of them at once.
        /// </summary>
        public const String TableOrViewName = "BillingCustomerCode";
        /// <summary>
        /// GUID is the only column here whose name has no underscore; the rest follow the Word_Word
        /// pattern.
        /// </summary>
        public const String FdGUID = "GUID";
        public const String FdCustomerCode = "Customer_Code";
        public const String FdCustomerName = "Customer_Name";
        public const String FdAllowCallChargeSelection = "Allow_Call_Charge_Selection";
        public const String FdAllowOneTimeChargeSelection = "Allow_One_Time_Charge_Selection";
        public const String FdAllowRecurringChargeSelection = "Allow_Recurring_Charge_Selection";
        public const String FdPrimaryContactNumber = "Primary_Contact_Number";
        public const String FdEmailAddress = "Email_Address";
        public const String FdCloseDate = "Close_Date";
        /// <summary>
        /// Fifteen numbered Customer_Code_Miscellaneous_N columns follow, with N from 1 to 15, then
        /// five Customer_Code_Date_N columns, with N from 1 to 5. The number is part of each stored
        /// name, so the slots cannot be indexed, and a new slot needs its own constant and its own
        /// SchemaName method.
        /// </summary>
        public const String FdCustomerCodeMiscellaneous1 = "Customer_Code_Miscellaneous_1";
        public const String FdCustomerCodeMiscellaneous2 = "Customer_Code_Miscellaneous_2";
        public const String FdCustomerCodeMiscellaneous3 = "Customer_Code_Miscellaneous_3";
        public const String FdCustomerCodeMiscellaneous4 = "Customer_Code_Miscellaneous_4";
        public const String FdCustomerCodeMiscellaneous5 = "Customer_Code_Miscellaneous_5";
        public const String FdCustomerCodeMiscellaneous6 = "Customer_Code_Miscellaneous_6";
        public const String FdCustomerCodeMiscellaneous7 = "Customer_Code_Miscellaneous_7";
        public const String FdCustomerCodeMiscellaneous8 = "Customer_Code_Miscellaneous_8";
        public const String FdCustomerCodeMiscellaneous9 = "Customer_Code_Miscellaneous_9";
        public const String FdCustomerCodeMiscellaneous10 = "Customer_Code_Miscellaneous_10";
        public const String FdCustomerCodeMiscellaneous11 = "Customer_Code_Miscellaneous_11";
        public const String FdCustomerCodeMiscellaneous12 = "Customer_Code_Miscellaneous_12";
        public const String FdCustomerCodeMiscellaneous13 = "Customer_Code_Miscellaneous_13";
        public const String FdCustomerCodeMiscellaneous14 = "Customer_Code_Miscellaneous_14";
        public const String FdCustomerCodeMiscellaneous15 = "Customer_Code_Miscellaneous_15";
        public const String FdCustomerCodeDate1 = "Customer_Code_Date_1";
        public const String FdCustomerCodeDate2 = "Customer_Code_Date_2";
        public const String FdCustomerCodeDate3 = "Customer_Code_Date_3";
        public const String FdCustomerCodeDate4 = "Customer_Code_Date_4";
        public const String FdCustomerCodeDate5 = "Customer_Code_Date_5";
    }

    /// <summary>
    /// Instance methods over the SchemaDef constants. The class has no fields, so creating one
    /// costs nothing and two instances never differ. Each Fn method starts from the bare column
    /// name and prefixes the table name and a dot only when includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// The Fn methods call this for their prefix instead of reading SchemaDef.TableOrViewName
        /// themselves, so all qualified names share this one source.
        /// </summary>
        public String TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
   
        /// <summary>
        /// With the default false the result is "GUID"; with true it is "BillingCustomerCode.GUID".
        /// No brackets or quotes are added, so the name goes into query text exactly as returned.
        /// </summary>
        public String FnGUID(bool includeTableName=false)
        {
            var res = SchemaDef.FdGUID;
            // The prefix is joined with a bare dot and no spaces. It is applied after the bare
            // name is set, so false leaves the constant untouched.
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        /// <summary>
        /// Example: FnCustomerCode() gives "Customer_Code" and FnCustomerCode(true) gives
        /// "BillingCustomerCode.Customer_Code".
        /// </summary>
        public String FnCustomerCode(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCode;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerName(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerName;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        /// <summary>
        /// The three Allow_..._Selection accessors return names only; nothing in this class reads
        /// or checks the values those columns hold.
        /// </summary>
        public String FnAllowCallChargeSelection(bool includeTableName=false)
        {
            var res = SchemaDef.FdAllowCallChargeSelection;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnAllowOneTimeChargeSelection(bool includeTableName=false)
        {
            var res = SchemaDef.FdAllowOneTimeChargeSelection;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnAllowRecurringChargeSelection(bool includeTableName=false)
        {
            var res = SchemaDef.FdAllowRecurringChargeSelection;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnPrimaryContactNumber(bool includeTableName=false)
        {
            var res = SchemaDef.FdPrimaryContactNumber;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnEmailAddress(bool includeTableName=false)
        {
            var res = SchemaDef.FdEmailAddress;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        /// <summary>
        /// Gives "Close_Date" or "BillingCustomerCode.Close_Date". Only the name is returned, not
        /// the column's type or whether it may be null.
        /// </summary>
        public String FnCloseDate(bool includeTableName=false)
        {
            var res = SchemaDef.FdCloseDate;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        /// <summary>
        /// The Miscellaneous accessors differ only in the constant they read; for example,
        /// FnCustomerCodeMiscellaneous10(true) gives
        /// "BillingCustomerCode.Customer_Code_Miscellaneous_10".
        /// </summary>
        public String FnCustomerCodeMiscellaneous1(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous1;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous2(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous2;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous3(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous3;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous4(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous4;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous5(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous5;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous6(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous6;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous7(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous7;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous8(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous8;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous9(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous9;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous10(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous10;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous11(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous11;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous12(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous12;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous13(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous13;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous14(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous14;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeMiscellaneous15(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeMiscellaneous15;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        /// <summary>
        /// The Date accessors repeat the pattern for 1 to 5: FnCustomerCodeDate5() gives
        /// "Customer_Code_Date_5" and FnCustomerCodeDate5(true) gives
        /// "BillingCustomerCode.Customer_Code_Date_5".
        /// </summary>
        public String FnCustomerCodeDate1(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeDate1;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeDate2(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeDate2;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeDate3(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeDate3;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnCustomerCodeDate4(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeDate4;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        /// <summary>
        /// SchemaName holds no list of the constants, so a new column needs both a SchemaDef
        /// constant and a method written here, or callers have no accessor for it.
        /// </summary>
        public String FnCustomerCodeDate5(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeDate5;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
    }
}
