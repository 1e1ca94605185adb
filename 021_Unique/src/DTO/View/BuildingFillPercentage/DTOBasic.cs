/*
 * Maps the BuildingFillPercentage view. Each row carries a connection GUID, optional building and
 * terminal GUIDs, a status, a path count for the group, a combined total and a percentage.
 * SchemaDef names the view and columns, SchemaName returns those names bare or prefixed with the
 * view name, DTOBasic is the mapped row, and Query inherits everything from CommonQuery. Its
 * columns are those of the BuildingFillPercentage_Group and BuildingFillPercentage_Total view
 * files combined, plus Percentage_In_Group.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BuildingFillPercentage
{
    #region Table Schema

    public class SchemaDef
    {
        public const string TableOrViewName = "BuildingFillPercentage";

        public const string FdConnectionGUID = "ConnectionGUID";

        public const string FdBuildingGUID = "BuildingGUID";

        public const string FdTerminalGUID = "TerminalGUID";

        public const string FdStatus = "Status";

        public const string FdTotalPathsInGroup = "Total_Paths_In_Group";

        public const string FdCombinedTotal = "Combined_Total";

        public const string FdPercentageInGroup = "Percentage_In_Group";
    }

    /// <summary>
    /// The helpers follow the same bare-or-qualified pattern; for example,
    /// FnPercentageInGroup(true) returns "BuildingFillPercentage.Percentage_In_Group", with no
    /// quoting added.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnConnectionGUID(bool includeTableName = false)
        {
            var colName = SchemaDef.FdConnectionGUID;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnBuildingGUID(bool includeTableName = false)
        {
            var colName = SchemaDef.FdBuildingGUID;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnTerminalGUID(bool includeTableName = false)
        {
            var colName = SchemaDef.FdTerminalGUID;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnStatus(bool includeTableName = false)
        {
            var colName = SchemaDef.FdStatus;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnTotalPathsInGroup(bool includeTableName = false)
        {
            var colName = SchemaDef.FdTotalPathsInGroup;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnCombinedTotal(bool includeTableName = false)
        {
            var colName = SchemaDef.FdCombinedTotal;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }

        public string FnPercentageInGroup(bool includeTableName = false)
        {
            var colName = SchemaDef.FdPercentageInGroup;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }
    }

    #endregion

    #region DTO

    /// <summary>
    /// This class implements only IDTOBase, not GUIDField, because the view has no GUID column;
    /// ConnectionGUID is the only non-nullable Guid.
    /// </summary>
    [Serializable]
    [TableOrView("BuildingFillPercentage")]
    [TableName("BuildingFillPercentage")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Lib.NPoco.Column("ConnectionGUID")]
        [Utilities.DTO.Reflection.Column("ConnectionGUID")]
        public System.Guid ConnectionGUID { get; set; }

        /// <summary>
        /// The building and terminal GUIDs are nullable, so a row may have neither link; callers
        /// must check HasValue before using them.
        /// </summary>
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        [Utilities.DTO.Reflection.Column("BuildingGUID")]
        public System.Guid? BuildingGUID { get; set; }

        [Unique.Lib.NPoco.Column("TerminalGUID")]
        [Utilities.DTO.Reflection.Column("TerminalGUID")]
        public System.Guid? TerminalGUID { get; set; }

        [Unique.Lib.NPoco.Column("Status")]
        [Utilities.DTO.Reflection.Column("Status")]
        public string Status { get; set; }

        /// <summary>
        /// Both counts are nullable ints, so a null column yields null rather than 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("Total_Paths_In_Group")]
        [Utilities.DTO.Reflection.Column("Total_Paths_In_Group")]
        public int? TotalPathsInGroup { get; set; }

        [Unique.Lib.NPoco.Column("Combined_Total")]
        [Utilities.DTO.Reflection.Column("Combined_Total")]
        public int? CombinedTotal { get; set; }

        /// <summary>
        /// The percentage is held as a string, not a number, so arithmetic or numeric sorting needs
        /// it parsed first. As text, "50" sorts after "100".
        /// </summary>
        [Unique.Lib.NPoco.Column("Percentage_In_Group")]
        [Utilities.DTO.Reflection.Column("Percentage_In_Group")]
        public string PercentageInGroup { get; set; }

        /// <summary>
        /// Shallow copy; because every member is a Guid, a nullable value or a string, the copy
        /// shares no mutable state with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Query : CommonQuery<DTOBasic>
    {

    }

    #endregion
}
