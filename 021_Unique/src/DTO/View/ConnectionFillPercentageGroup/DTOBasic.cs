/*
 * Describes the ConnectionFillPercentage_Group view three ways: name constants in SchemaDef, bare
 * or view-qualified names from SchemaName, and DTOBasic, whose NPoco Column attributes let query
 * rows fill its properties by column name. Query fixes the CommonQuery base to DTOBasic and adds
 * nothing of its own.
 */
using System;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConnectionFillPercentageGroup
{
    public class SchemaDef
    {
        public const String TableOrViewName = "ConnectionFillPercentage_Group";
        public const String FdConnectionGUID = "ConnectionGUID";
        public const String FdStatus = "Status";
        public const String FdTotalPathsInGroup = "Total_Paths_In_Group";
    }

    public class SchemaName
    {
        public String TableOrViewName()
        {
            return "ConnectionFillPercentage_Group";
        }
        public String FnConnectionGUID(bool includeTableName = false)
        {
            String fName = "ConnectionGUID";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage_Group." + fName;
            }
            return fName;
        }
        public String FnStatus(bool includeTableName = false)
        {
            String fName = "Status";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage_Group." + fName;
            }
            return fName;
        }
        public String FnTotalPathsInGroup(bool includeTableName = false)
        {
            String fName = "Total_Paths_In_Group";
            if (includeTableName)
            {
                fName = "ConnectionFillPercentage_Group." + fName;
            }
            return fName;
        }
    }

    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry Column. A new property therefore
    /// needs both Column attributes, with a name string equal to its SchemaDef constant.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView("ConnectionFillPercentage_Group")]
    [TableName("ConnectionFillPercentage_Group")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Column("ConnectionGUID")]
        [Reflection.Column("ConnectionGUID")]
        public Guid ConnectionGUID { get; set; }

        [Column("Status")]
        [Reflection.Column("Status")]
        public String Status { get; set; }

        /// <summary>
        /// Nullable&lt;Int32&gt; can hold a NULL count from the view. ConnectionGUID, a plain Guid,
        /// has no null state.
        /// </summary>
        [Column("Total_Paths_In_Group")]
        [Reflection.Column("Total_Paths_In_Group")]
        public Nullable<Int32> TotalPathsInGroup { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Guid and Int32? are value types and String is
        /// immutable, so nothing in the copy can change through the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
    }
}
