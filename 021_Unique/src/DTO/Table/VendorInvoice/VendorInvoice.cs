/*
 * Names the VendorInvoice table and its columns for use in query text. SchemaDef holds the raw
 * names as compile-time constants. SchemaName wraps each constant in an instance method that
 * returns either the bare column name or the name prefixed with the table name and a dot. Nothing
 * here reads data or opens a connection; the strings are only returned for callers to splice into
 * their own commands. Neither type holds state, so every SchemaName instance gives the same
 * results. The same layout repeats for other tables, where InstanceTableQuery takes a namespace's
 * SchemaName as a type argument.
 */
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.Table.VendorInvoice
{
    /// <summary>
    /// These are const fields, so C# copies their values into each calling assembly at compile
    /// time; renaming a column here only reaches callers after they are rebuilt. Besides the fixed
    /// columns, the table has numbered free-form slots: Information 1 to 15, State 1 to 10 and Date
    /// 1 to 5.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Every SchemaName method puts this in front of a column name when includeTableName is
        /// true.
        /// </summary>
        public const string TableOrViewName = "VendorInvoice";
        /// <summary>
        /// The bare name GUID is also the key of VendorInvoiceExchangeRate, so a statement that
        /// uses both tables needs the qualified form to keep the column unambiguous.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdVendorGUID = "VendorGUID";
        /// <summary>
        /// Database column names use underscores and the constant names drop them. When matching
        /// against the database, search by the string value, not by the constant name.
        /// </summary>
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdVendorInvoiceStatusGUID = "VendorInvoiceStatusGUID";
        public const string FdInvoiceDate = "Invoice_Date";
        public const string FdPaymentDueDate = "Payment_Due_Date";
        public const string FdCustomerNumber = "Customer_Number";
        /// <summary>
        /// This column has the same name as one in VendorInvoiceExchangeRate; qualify it whenever
        /// both tables appear in one statement.
        /// </summary>
        public const string FdCurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
        /// <summary>
        /// This file only names the local and foreign-currency total columns; it does no conversion
        /// between them.
        /// </summary>
        public const string FdTotalInvoiceAmount = "Total_Invoice_Amount";
        public const string FdForeignCurrencyTotalInvoiceAmount = "Foreign_Currency_Total_Invoice_Amount";
        /// <summary>
        /// First of fifteen consecutive Information slots. The numeric suffix is part of the column
        /// name itself, so there is no index-based lookup, and each slot has its own constant and
        /// method.
        /// </summary>
        public const string FdMiscellaneousInvoiceInformation1 = "Miscellaneous_Invoice_Information_1";
        public const string FdMiscellaneousInvoiceInformation2 = "Miscellaneous_Invoice_Information_2";
        public const string FdMiscellaneousInvoiceInformation3 = "Miscellaneous_Invoice_Information_3";
        public const string FdMiscellaneousInvoiceInformation4 = "Miscellaneous_Invoice_Information_4";
        public const string FdMiscellaneousInvoiceInformation5 = "Miscellaneous_Invoice_Information_5";
        public const string FdMiscellaneousInvoiceInformation6 = "Miscellaneous_Invoice_Information_6";
        public const string FdMiscellaneousInvoiceInformation7 = "Miscellaneous_Invoice_Information_7";
        public const string FdMiscellaneousInvoiceInformation8 = "Miscellaneous_Invoice_Information_8";
        public const string FdMiscellaneousInvoiceInformation9 = "Miscellaneous_Invoice_Information_9";
        public const string FdMiscellaneousInvoiceInformation10 = "Miscellaneous_Invoice_Information_10";
        public const string FdMiscellaneousInvoiceInformation11 = "Miscellaneous_Invoice_Information_11";
        public const string FdMiscellaneousInvoiceInformation12 = "Miscellaneous_Invoice_Information_12";
        public const string FdMiscellaneousInvoiceInformation13 = "Miscellaneous_Invoice_Information_13";
        public const string FdMiscellaneousInvoiceInformation14 = "Miscellaneous_Invoice_Information_14";
        public const string FdMiscellaneousInvoiceInformation15 = "Miscellaneous_Invoice_Information_15";
        /// <summary>
        /// Ten State slots follow the same numbering pattern as the Information slots.
        /// </summary>
        public const string FdMiscellaneousInvoiceState1 = "Miscellaneous_Invoice_State_1";
        public const string FdMiscellaneousInvoiceState2 = "Miscellaneous_Invoice_State_2";
        public const string FdMiscellaneousInvoiceState3 = "Miscellaneous_Invoice_State_3";
        public const string FdMiscellaneousInvoiceState4 = "Miscellaneous_Invoice_State_4";
        public const string FdMiscellaneousInvoiceState5 = "Miscellaneous_Invoice_State_5";
        public const string FdMiscellaneousInvoiceState6 = "Miscellaneous_Invoice_State_6";
        public const string FdMiscellaneousInvoiceState7 = "Miscellaneous_Invoice_State_7";
        public const string FdMiscellaneousInvoiceState8 = "Miscellaneous_Invoice_State_8";
        public const string FdMiscellaneousInvoiceState9 = "Miscellaneous_Invoice_State_9";
        public const string FdMiscellaneousInvoiceState10 = "Miscellaneous_Invoice_State_10";
        /// <summary>
        /// Invoice_Notes sits between the State and Date groups, but it is an ordinary named
        /// column, not one of the numbered slots.
        /// </summary>
        public const string FdInvoiceNotes = "Invoice_Notes";
        /// <summary>
        /// Five Date slots close the list; SchemaName ends with the matching
        /// FnMiscellaneousInvoiceDate5.
        /// </summary>
        public const string FdMiscellaneousInvoiceDate1 = "Miscellaneous_Invoice_Date_1";
        public const string FdMiscellaneousInvoiceDate2 = "Miscellaneous_Invoice_Date_2";
        public const string FdMiscellaneousInvoiceDate3 = "Miscellaneous_Invoice_Date_3";
        public const string FdMiscellaneousInvoiceDate4 = "Miscellaneous_Invoice_Date_4";
        public const string FdMiscellaneousInvoiceDate5 = "Miscellaneous_Invoice_Date_5";        
    }
    
    /// <summary>
    /// Each Fn method follows one template: copy the SchemaDef constant into ret, prefix it with
    /// the table name when includeTableName is true, and return it. Because the flag defaults to
    /// false, a call with no argument gives the bare name. Adding a column means adding both a
    /// SchemaDef constant and a method written to this template.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same constant every time; unlike the Fn methods it takes no flag and never
        /// qualifies.
        /// </summary>
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// Example: FnGUID() returns "GUID", while FnGUID(true) returns "VendorInvoice.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
			if(includeTableName) 
            {
				// Plain concatenation with a dot: no brackets or quotes are added around either
				// part, so the result reads exactly as the two names joined.
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// Example: FnVendorGUID(true) gives "VendorInvoice.VendorGUID".
        /// </summary>
        public string FnVendorGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdVendorGUID;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// Returns the underscored database name: FnInvoiceNumber() gives "Invoice_Number" and
        /// FnInvoiceNumber(true) gives "VendorInvoice.Invoice_Number".
        /// </summary>
        public string FnInvoiceNumber(bool includeTableName = false)
        {
            string ret = SchemaDef.FdInvoiceNumber;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnVendorInvoiceStatusGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdVendorInvoiceStatusGUID;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// Example: FnInvoiceDate(true) gives "VendorInvoice.Invoice_Date"; the method returns only
        /// the name, never a date value.
        /// </summary>
        public string FnInvoiceDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdInvoiceDate;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnPaymentDueDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdPaymentDueDate;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnCustomerNumber(bool includeTableName = false)
        {
            string ret = SchemaDef.FdCustomerNumber;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// The qualified form "VendorInvoice.CurrencyExchangeRateMainGUID" tells this column apart
        /// from the column of the same name in VendorInvoiceExchangeRate.
        /// </summary>
        public string FnCurrencyExchangeRateMainGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdCurrencyExchangeRateMainGUID;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnTotalInvoiceAmount(bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalInvoiceAmount;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// Qualified, this becomes "VendorInvoice.Foreign_Currency_Total_Invoice_Amount".
        /// </summary>
        public string FnForeignCurrencyTotalInvoiceAmount(bool includeTableName = false)
        {
            string ret = SchemaDef.FdForeignCurrencyTotalInvoiceAmount;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// Start of fifteen methods, one per Information slot. Each returns
        /// "Miscellaneous_Invoice_Information_N" or, qualified,
        /// "VendorInvoice.Miscellaneous_Invoice_Information_N". The slot number is fixed in the
        /// method name, so code that walks the slots must call each method by name.
        /// </summary>
        public string FnMiscellaneousInvoiceInformation1(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation1;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation2(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation2;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation3(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation3;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation4(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation4;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation5(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation5;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation6(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation6;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation7(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation7;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation8(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation8;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation9(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation9;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation10(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation10;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation11(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation11;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation12(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation12;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation13(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation13;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation14(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation14;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceInformation15(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceInformation15;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// The ten State methods repeat the template; FnMiscellaneousInvoiceState3(true), for
        /// example, yields "VendorInvoice.Miscellaneous_Invoice_State_3".
        /// </summary>
        public string FnMiscellaneousInvoiceState1(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState1;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceState2(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState2;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceState3(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState3;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceState4(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState4;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceState5(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState5;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceState6(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState6;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceState7(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState7;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceState8(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState8;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceState9(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState9;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceState10(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceState10;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// A named column rather than a numbered slot, returned as "Invoice_Notes" or
        /// "VendorInvoice.Invoice_Notes".
        /// </summary>
        public string FnInvoiceNotes(bool includeTableName = false)
        {
            string ret = SchemaDef.FdInvoiceNotes;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// First of the five Date slot methods.
        /// </summary>
        public string FnMiscellaneousInvoiceDate1(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceDate1;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceDate2(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceDate2;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceDate3(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceDate3;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        public string FnMiscellaneousInvoiceDate4(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceDate4;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }
        /// <summary>
        /// Last method of the class. Nothing generates these methods, so a new constant in
        /// SchemaDef needs its own method added here by the same template.
        /// </summary>
        public string FnMiscellaneousInvoiceDate5(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMiscellaneousInvoiceDate5;
			if(includeTableName) 
            {
				ret = SchemaDef.TableOrViewName + "." + ret;
			} 
			return ret;
        }                
    }
}
