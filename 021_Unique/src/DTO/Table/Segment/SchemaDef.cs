/*
 * Holds the Segment table name and its fifteen column names as const strings for code that needs
 * names at compile time, such as attribute arguments or switch labels. Each must equal the text in
 * the matching DTOBasic Column attribute and SchemaName method. Consts are inlined into callers,
 * so changing one means rebuilding them.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.Segment
{
public class SchemaDef
{

        public const string TableOrViewName = "Segment"; 
         //Field Name Definition
        public const string FdGUID = "GUID"; 
        public const string FdCircuitGUID = "CircuitGUID"; 
        public const string FdSegmentNumber = "Segment_Number"; 
        public const string FdLocalCircuitID = "Local_Circuit_ID"; 
        public const string FdOrganizationGUID = "OrganizationGUID"; 
        public const string FdSubscriberGUID = "SubscriberGUID"; 
        public const string FdTCOGuid = "TCOGuid"; 
        public const string FdSegmentDescription = "Segment_Description"; 
        public const string FdBandwidth = "Bandwidth"; 
        public const string FdSegmentMiscellaneous1 = "Segment_Miscellaneous_1"; 
        public const string FdSegmentMiscellaneous2 = "Segment_Miscellaneous_2"; 
        public const string FdSegmentMiscellaneous3 = "Segment_Miscellaneous_3"; 
        public const string FdSegmentMiscellaneous4 = "Segment_Miscellaneous_4"; 
        public const string FdSegmentMiscellaneous5 = "Segment_Miscellaneous_5"; 
        /// <summary>
        /// The property DBGain maps to the column DB_Gain, and the underscore appears only in the
        /// column text.
        /// </summary>
        public const string FdDBGain = "DB_Gain"; 
}
}
