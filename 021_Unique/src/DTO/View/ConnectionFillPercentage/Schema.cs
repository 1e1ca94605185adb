/*
 * Supplies the ConnectionFillPercentage view name and its five column names in two forms:
 * compile-time constants in SchemaDef, and instance methods in SchemaName that can also prefix the
 * view name. The columns are ConnectionGUID, Status and Total_Paths_In_Group, as in the
 * ConnectionFillPercentage_Group view, and Combined_Total, as in the
 * ConnectionFillPercentage_Total view, plus Percentage_In_Group.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConnectionFillPercentage
{
    public class SchemaDef
    {
        /// <summary>
        /// Const strings are copied into calling code when it compiles, so a changed value reaches
        /// other assemblies only after they are rebuilt. The equal literals in SchemaName must be
        /// kept in step by hand.
        /// </summary>
        public const String TableOrViewName = "ConnectionFillPercentage";
        public const String FdConnectionGUID = "ConnectionGUID";
        public const String FdStatus = "Status";
        public const String FdTotalPathsInGroup = "Total_Paths_In_Group";
        public const String FdCombinedTotal = "Combined_Total";
        public const String FdPercentageInGroup = "Percentage_In_Group";
    }

    public class SchemaName
    {
        public String TableOrViewName()
        {
            return "ConnectionFillPercentage";
        }
        /// <summary>
        /// With includeTableName true this returns "ConnectionFillPercentage.ConnectionGUID", and
        /// with the default false it returns "ConnectionGUID". Every Fn method below follows this
        /// pattern.
        /// </summary>
        public String FnConnectionGUID(bool includeTableName = false)
        {
            String fName = "ConnectionGUID";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage." + fName;
            }
            return fName;
        }
        public String FnStatus(bool includeTableName = false)
        {
            String fName = "Status";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage." + fName;
            }
            return fName;
        }
        public String FnTotalPathsInGroup(bool includeTableName = false)
        {
            String fName = "Total_Paths_In_Group";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage." + fName;
            }
            return fName;
        }
        public String FnCombinedTotal(bool includeTableName = false)
        {
            String fName = "Combined_Total";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage." + fName;
            }
            return fName;
        }
        public String FnPercentageInGroup(bool includeTableName = false)
        {
            String fName = "Percentage_In_Group";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage." + fName;
            }
            return fName;
        }
    }
}
