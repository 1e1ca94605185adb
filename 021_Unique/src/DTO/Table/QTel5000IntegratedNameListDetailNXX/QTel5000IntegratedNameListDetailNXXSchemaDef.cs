/*
 * Keeps the column names of the QTel5000IntegratedNameListDetailNXX table as string constants and
 * turns them into column references for queries. SchemaDef holds the raw names. Each Fn method in
 * SchemaName reads one constant and, when asked, puts the table name and a dot in front of it. The
 * two classes share nothing but these constants, so calls can come in any order and any number of
 * times. The row holds a key, a QTel5000MainGUID value, an NPA code and a sequence number, then
 * ten numbered pairs of rate-table line reference and city or country name, NX0 through NX9.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.QTel5000IntegratedNameListDetailNXX
{
    /// <summary>
    /// Holds constants only. Each const value is compiled into every caller, so a caller in another
    /// assembly keeps the old text until it is rebuilt after a change here.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Serves both as the name returned by SchemaName.TableOrViewName and as the prefix every
        /// Fn method adds when includeTableName is true, so renaming it changes all qualified
        /// references at once.
        /// </summary>
        public const string TableOrViewName = "QTel5000IntegratedNameListDetailNXX";

        /// <summary>
        /// Unqualified, FnGUID here and FnGUID of QTel5000Main both return "GUID". Passing true
        /// gives "QTel5000IntegratedNameListDetailNXX.GUID" instead of "QTel5000Main.GUID", and
        /// that prefix is the only thing that tells the two apart.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdQTel5000MainGUID = "QTel5000MainGUID";
        public const string FdAreaCodeNPA = "Area_Code_NPA";
        public const string FdRecordSequenceNumberwithinNPA = "Record_Sequence_Number_within_NPA";
        /// <summary>
        /// The NX0 to NX9 constants come in pairs that differ only in the digit suffix. Each digit
        /// has one rate-table-line column and one name column, twenty columns in all.
        /// </summary>
        public const string FdRateTableLineReferenceNX0 = "Rate_Table_Line_Reference_NX0";
        public const string FdCityorCountryNameNX0 = "City_or_Country_Name_NX0";
        public const string FdRateTableLineReferenceNX1 = "Rate_Table_Line_Reference_NX1";
        public const string FdCityorCountryNameNX1 = "City_or_Country_Name_NX1";
        public const string FdRateTableLineReferenceNX2 = "Rate_Table_Line_Reference_NX2";
        public const string FdCityorCountryNameNX2 = "City_or_Country_Name_NX2";
        public const string FdRateTableLineReferenceNX3 = "Rate_Table_Line_Reference_NX3";
        public const string FdCityorCountryNameNX3 = "City_or_Country_Name_NX3";
        public const string FdRateTableLineReferenceNX4 = "Rate_Table_Line_Reference_NX4";
        public const string FdCityorCountryNameNX4 = "City_or_Country_Name_NX4";
        public const string FdRateTableLineReferenceNX5 = "Rate_Table_Line_Reference_NX5";
        public const string FdCityorCountryNameNX5 = "City_or_Country_Name_NX5";
        public const string FdRateTableLineReferenceNX6 = "Rate_Table_Line_Reference_NX6";
        public const string FdCityorCountryNameNX6 = "City_or_Country_Name_NX6";
        public const string FdRateTableLineReferenceNX7 = "Rate_Table_Line_Reference_NX7";
        public const string FdCityorCountryNameNX7 = "City_or_Country_Name_NX7";
        public const string FdRateTableLineReferenceNX8 = "Rate_Table_Line_Reference_NX8";
        public const string FdCityorCountryNameNX8 = "City_or_Country_Name_NX8";
        public const string FdRateTableLineReferenceNX9 = "Rate_Table_Line_Reference_NX9";
        public const string FdCityorCountryNameNX9 = "City_or_Country_Name_NX9";
    }

    /// <summary>SchemaHandler 클래스</summary>
    public class SchemaName
    {
        /// <summary>Table Or View Name</summary>
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }

        /// <summary>
        /// Returns the bare column name by default. With includeTableName true it returns the
        /// table-qualified form, here "QTel5000IntegratedNameListDetailNXX.GUID". Every Fn method
        /// below follows these same steps with its own constant.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // Starts from the constant, so the false path builds no new string and hands back the
            // same interned literal on each call.
            String s = SchemaDef.FdGUID;
            if (includeTableName)
            {
                // Builds a new string on every true call, with nothing cached. No quoting or
                // bracketing is added around either part, only the dot between them.
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnQTel5000MainGUID(bool includeTableName = false)
        {
            // Returns "QTel5000MainGUID", or
            // "QTel5000IntegratedNameListDetailNXX.QTel5000MainGUID" when qualified. The prefix is
            // this table's name, not QTel5000Main, even though the column name contains that word.
            String s = SchemaDef.FdQTel5000MainGUID;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnAreaCodeNPA(bool includeTableName = false)
        {
            String s = SchemaDef.FdAreaCodeNPA;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// FnRecordSequenceNumberwithinNPA(true) yields
        /// "QTel5000IntegratedNameListDetailNXX.Record_Sequence_Number_within_NPA". The method name
        /// drops the underscores but the returned text keeps them, so the column name cannot be
        /// rebuilt from the method name.
        /// </summary>
        public string FnRecordSequenceNumberwithinNPA(bool includeTableName = false)
        {
            String s = SchemaDef.FdRecordSequenceNumberwithinNPA;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// From here the methods alternate reference, then name, for each digit. The digit in each
        /// method name matches the constant it reads; for example, FnRateTableLineReferenceNX0
        /// reads FdRateTableLineReferenceNX0.
        /// </summary>
        public string FnRateTableLineReferenceNX0(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX0;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnCityorCountryNameNX0(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX0;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnRateTableLineReferenceNX1(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX1;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnCityorCountryNameNX1(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX1;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnRateTableLineReferenceNX2(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX2;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// The flag defaults to false, so a call with no argument, such as
        /// FnCityorCountryNameNX2(), returns only "City_or_Country_Name_NX2".
        /// </summary>
        public string FnCityorCountryNameNX2(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX2;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnRateTableLineReferenceNX3(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX3;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnCityorCountryNameNX3(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX3;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnRateTableLineReferenceNX4(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX4;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnCityorCountryNameNX4(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX4;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// A new NX column needs both a constant in SchemaDef and a matching Fn method here. The
        /// two lists are kept in step by hand, and nothing ties them together at run time.
        /// </summary>
        public string FnRateTableLineReferenceNX5(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX5;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnCityorCountryNameNX5(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX5;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnRateTableLineReferenceNX6(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX6;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnCityorCountryNameNX6(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX6;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Each method is an instance member although it reads only constants, so a SchemaName
        /// object is needed to call it. The class holds no fields, so any instance gives the same
        /// answers.
        /// </summary>
        public string FnRateTableLineReferenceNX7(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX7;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnCityorCountryNameNX7(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX7;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnRateTableLineReferenceNX8(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX8;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnCityorCountryNameNX8(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX8;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        public string FnRateTableLineReferenceNX9(bool includeTableName = false)
        {
            String s = SchemaDef.FdRateTableLineReferenceNX9;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
        /// <summary>
        /// Last accessor: FnCityorCountryNameNX9(true) gives
        /// "QTel5000IntegratedNameListDetailNXX.City_or_Country_Name_NX9", and with false it gives
        /// the name without the prefix.
        /// </summary>
        public string FnCityorCountryNameNX9(bool includeTableName = false)
        {
            String s = SchemaDef.FdCityorCountryNameNX9;
            if (includeTableName)
            {
                s = SchemaDef.TableOrViewName + "." + s;
            }
            return s;
        }
    }
}
