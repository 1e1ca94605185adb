/*
 * Names the four columns of the ArchiveAggregateList view in two forms. SchemaDef holds them as
 * constants used by DTOBasic's attributes, and SchemaName methods return each name bare or
 * prefixed with the view name and a dot. Unlike the other views here, it has no GUID entry.
 */
using Unique.DTO.View.ArchiveAggregateList;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ArchiveAggregateList
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ArchiveAggregateList";
        public const string FdCallType = "Call_Type";
        public const string FdTotalCalls = "Total_Calls";
        public const string FdTotalCost = "Total_Cost";
        public const string FdTotalDuration = "Total_Duration";
    }

    public class SchemaName
    {
        public  string TableOrViewName()
        {
           return "ArchiveAggregateList";
        }



        /// <summary>
        /// FnCallType(true) returns "ArchiveAggregateList.Call_Type"; the prefix is a literal kept
        /// equal to SchemaDef.TableOrViewName by hand.
        /// </summary>
        public string FnCallType( bool includeTableName = false)
        {
            string ret = SchemaDef.FdCallType;
            if (includeTableName)
                ret = "ArchiveAggregateList." + SchemaDef.FdCallType;
            return ret;
        }

        public string FnTotalCalls( bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalCalls;
            if (includeTableName)
                ret = "ArchiveAggregateList." + SchemaDef.FdTotalCalls;
            return ret;
        }

        public string FnTotalCost( bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalCost;
            if (includeTableName)
                ret = "ArchiveAggregateList." + SchemaDef.FdTotalCost;
            return ret;
        }

        /// <summary>
        /// Returns "Total_Duration" by default; the flag only adds the prefix and never alters the
        /// column part.
        /// </summary>
        public string FnTotalDuration( bool includeTableName = false)
        {
            string ret = SchemaDef.FdTotalDuration;
            if (includeTableName)
                ret = "ArchiveAggregateList." + SchemaDef.FdTotalDuration;
            return ret;
        }
    }
}
