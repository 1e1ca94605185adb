/*
 * Supplies the Segment table name and each of its column names at run time. Each method can
 * qualify its name as Segment.column, which keeps a name unambiguous when a joined table has the
 * same column. Every method follows one pattern: start from the bare column text, prefix
 * "Segment." when asked, and return the result. No state is kept, so one instance can serve any
 * number of callers. Query.GetHelper passes this class as the name source for InstanceTableQuery.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.Segment
{
public class SchemaName
{

        /// <summary>
        /// Returns only the table name with no schema prefix, so any schema qualification has to
        /// come from the caller.
        /// </summary>
        public string TableOrViewName()
        {
            return "Segment";   //Just the name of the table,excluding the scheman name.
        }

        //Field Name Def
        public string FnGUID(bool includeTableName=false)
        {
             string fieldName="GUID";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnCircuitGUID(bool includeTableName=false)
        {
             string fieldName="CircuitGUID";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// Returns the column text Segment_Number, not the property name SegmentNumber, and with
        /// true it becomes "Segment.Segment_Number".
        /// </summary>
        public string FnSegmentNumber(bool includeTableName=false)
        {
             string fieldName="Segment_Number";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnLocalCircuitID(bool includeTableName=false)
        {
             string fieldName="Local_Circuit_ID";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnOrganizationGUID(bool includeTableName=false)
        {
             string fieldName="OrganizationGUID";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnSubscriberGUID(bool includeTableName=false)
        {
             string fieldName="SubscriberGUID";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// The column text is TCOGuid with this exact casing, which differs from the GUID suffix
        /// used by the other key columns.
        /// </summary>
        public string FnTCOGuid(bool includeTableName=false)
        {
             string fieldName="TCOGuid";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnSegmentDescription(bool includeTableName=false)
        {
             string fieldName="Segment_Description";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnBandwidth(bool includeTableName=false)
        {
             string fieldName="Bandwidth";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// The five miscellaneous methods differ only in the trailing digit, which matches the
        /// column suffixes 1 to 5.
        /// </summary>
        public string FnSegmentMiscellaneous1(bool includeTableName=false)
        {
             string fieldName="Segment_Miscellaneous_1";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnSegmentMiscellaneous2(bool includeTableName=false)
        {
             string fieldName="Segment_Miscellaneous_2";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnSegmentMiscellaneous3(bool includeTableName=false)
        {
             string fieldName="Segment_Miscellaneous_3";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnSegmentMiscellaneous4(bool includeTableName=false)
        {
             string fieldName="Segment_Miscellaneous_4";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        public string FnSegmentMiscellaneous5(bool includeTableName=false)
        {
             string fieldName="Segment_Miscellaneous_5";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// For example, FnDBGain(true) returns "Segment.DB_Gain".
        /// </summary>
        public string FnDBGain(bool includeTableName=false)
        {
             string fieldName="DB_Gain";
             if (includeTableName) {
                 fieldName = "Segment." + fieldName;
             }
            return fieldName;
        }

}
}
