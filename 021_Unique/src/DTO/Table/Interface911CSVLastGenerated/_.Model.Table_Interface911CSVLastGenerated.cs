/*
 * Gives the table name and column names of the Interface911CSVLastGenerated table as strings, in
 * two forms that share no state. SchemaName returns each name from an instance method, and can
 * qualify it with the table name. It implements ISchema911LastGenerated and IDTOBase, so it can be
 * passed wherever those interfaces are expected. SchemaDef holds the same names as compile-time
 * constants for places where C# needs a constant expression. Each literal is written out
 * separately in both classes, so a renamed column must be changed in both by hand.
 */
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using System.Web;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI;

namespace Unique.DTO.Table.Interface911CSVLastGenerated
{
    /// <summary>
    /// Stateless, so any instance returns the same names. The column names are four key or
    /// reference columns followed by twenty numbered text slots, CSV_01 through CSV_20.
    /// </summary>
    public class SchemaName : ISchema911LastGenerated, IDTOBase
    {

        #region FieldNames & Database Schema.

        /// <summary>
        /// Returns the bare table name. The Fn methods below do not call this method; each repeats
        /// the same literal as its prefix, so renaming the table means editing every method as well
        /// as this one.
        /// </summary>
        public string TableOrViewName()
        {
            return "Interface911CSVLastGenerated";
        }

        /// <summary>
        /// With includeTableName left false, the bare column name comes back. With true, the table
        /// name and a dot are put in front, for example FnGUID(true) gives
        /// "Interface911CSVLastGenerated.GUID". Nothing is quoted or bracketed, so the caller gets
        /// exactly these characters.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }

        public string FnInterface911GUID(bool includeTableName = false)
        {
            string fieldName = "Interface911GUID";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }

        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string fieldName = "DirectoryLineGUID";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnFunctionCode(bool includeTableName = false)
        {
            // The C# method name drops the underscore, but the column name keeps it, for example
            // FnFunctionCode(true) gives "Interface911CSVLastGenerated.Function_Code".
            string fieldName = "Function_Code";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }


        /// <summary>
        /// The numbered slots use a two-digit, zero-padded suffix in the column name, for example
        /// FnCSV01() gives "CSV_01" rather than "CSV_1". Any new slot must follow the same padding
        /// to match the table.
        /// </summary>
        public string FnCSV01(bool includeTableName = false)
        {
            string fieldName = "CSV_01";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        
        public string FnCSV02(bool includeTableName = false)
        {
            string fieldName = "CSV_02";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV03(bool includeTableName = false)
        {
            string fieldName = "CSV_03";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV04(bool includeTableName = false)
        {
            string fieldName = "CSV_04";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }

        public string FnCSV05(bool includeTableName = false)
        {
            string fieldName = "CSV_05";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV06(bool includeTableName = false)
        {
            string fieldName = "CSV_06";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        
        public string FnCSV07(bool includeTableName = false)
        {
            string fieldName = "CSV_07";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }

        public string FnCSV08(bool includeTableName = false)
        {
            string fieldName = "CSV_08";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV09(bool includeTableName = false)
        {
            string fieldName = "CSV_09";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV10(bool includeTableName = false)
        {
            string fieldName = "CSV_10";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV11(bool includeTableName = false)
        {
            string fieldName = "CSV_11";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }

        public string FnCSV12(bool includeTableName = false)
        {
            string fieldName = "CSV_12";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV13(bool includeTableName = false)
        {
            string fieldName = "CSV_13";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV14(bool includeTableName = false)
        {
            string fieldName = "CSV_14";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV15(bool includeTableName = false)
        {
            string fieldName = "CSV_15";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }

        public string FnCSV16(bool includeTableName = false)
        {
            string fieldName = "CSV_16";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV17(bool includeTableName = false)
        {
            string fieldName = "CSV_17";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV18(bool includeTableName = false)
        {
            string fieldName = "CSV_18";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        public string FnCSV19(bool includeTableName = false)
        {
            string fieldName = "CSV_19";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }

        /// <summary>
        /// Last numbered slot. The column set stops at CSV_20, and the constants in SchemaDef stop
        /// at the same column.
        /// </summary>
        public string FnCSV20(bool includeTableName = false)
        {
            string fieldName = "CSV_20";
            if (includeTableName) { fieldName = "Interface911CSVLastGenerated." + fieldName;}
            return fieldName;
        }
        
        #endregion FieldNames & Database Schema.

    }

    #region Schema of the Table

    /// <summary>
    /// Mirrors SchemaName's names as constants, without the table-qualified variant. A qualified
    /// name can be built as TableOrViewName + "." + a field constant, which gives the same text as
    /// the matching Fn method called with true.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// C# copies const values into each caller when the caller is compiled. A change here takes
        /// effect in another assembly only after that assembly is rebuilt.
        /// </summary>
        public const string TableOrViewName = "Interface911CSVLastGenerated";

        public const string FdGUID = "GUID";

        public const string FdInterface911GUID = "Interface911GUID";

        public const string FdDirectoryLineGUID = "DirectoryLineGUID";

        public const string FdFunctionCode = "Function_Code";

        /// <summary>
        /// The Fd constants keep the same zero-padded suffixes as the Fn methods in SchemaName,
        /// from CSV_01 to CSV_20.
        /// </summary>
        public const string FdCSV01 = "CSV_01";

        public const string FdCSV02 = "CSV_02";

        public const string FdCSV03 = "CSV_03";

        public const string FdCSV04 = "CSV_04";

        public const string FdCSV05 = "CSV_05";

        public const string FdCSV06 = "CSV_06";

        public const string FdCSV07 = "CSV_07";

        public const string FdCSV08 = "CSV_08";

        public const string FdCSV09 = "CSV_09";

        public const string FdCSV10 = "CSV_10";

        public const string FdCSV11 = "CSV_11";

        public const string FdCSV12 = "CSV_12";

        public const string FdCSV13 = "CSV_13";

        public const string FdCSV14 = "CSV_14";

        public const string FdCSV15 = "CSV_15";

        public const string FdCSV16 = "CSV_16";

        public const string FdCSV17 = "CSV_17";

        public const string FdCSV18 = "CSV_18";

        public const string FdCSV19 = "CSV_19";

        public const string FdCSV20 = "CSV_20";
    }
    #endregion
}
