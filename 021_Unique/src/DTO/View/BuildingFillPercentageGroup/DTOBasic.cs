/*
 * Maps the BuildingFillPercentage_Group view, whose rows hold a connection GUID, optional building
 * and terminal GUIDs, a status and a nullable path count. SchemaDef holds the names, and
 * SchemaName returns them bare or qualified with the view name. DTOBasic is the mapped row, and
 * Query takes all its behaviour from CommonQuery over it.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BuildingFillPercentageGroup
{
    #region Table Schema

    public class SchemaDef
    {
        /// <summary>
        /// The view name has an underscore that the namespace lacks. Qualified names are built from
        /// this constant, so FnStatus(true) returns "BuildingFillPercentage_Group.Status".
        /// </summary>
        public const string TableOrViewName = "BuildingFillPercentage_Group";

        public const string FdConnectionGUID = "ConnectionGUID";

        public const string FdBuildingGUID = "BuildingGUID";

        public const string FdTerminalGUID = "TerminalGUID";

        public const string FdStatus = "Status";

        public const string FdTotalPathsInGroup = "Total_Paths_In_Group";
    }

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
    }

    #endregion

    #region DTO

    /// <summary>
    /// The attributes repeat the underscored view name. They must match TableOrViewName above,
    /// because SchemaName builds SQL names from the constant while the mapping reads the attribute.
    /// </summary>
    [Serializable]
    [TableOrView("BuildingFillPercentage_Group")]
    [TableName("BuildingFillPercentage_Group")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Lib.NPoco.Column("ConnectionGUID")]
        [Utilities.DTO.Reflection.Column("ConnectionGUID")]
        public System.Guid ConnectionGUID { get; set; }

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
        /// This is a nullable int, so a row without a count gives null, not 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("Total_Paths_In_Group")]
        [Utilities.DTO.Reflection.Column("Total_Paths_In_Group")]
        public int? TotalPathsInGroup { get; set; }

        /// <summary>
        /// Shallow copy; it shares no mutable state with the original, since every member is a
        /// Guid, a nullable value or a string.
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
