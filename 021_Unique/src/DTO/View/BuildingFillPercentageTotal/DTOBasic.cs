/*
 * Maps the BuildingFillPercentage_Total view, whose rows hold a connection GUID, optional building
 * and terminal GUIDs and a nullable combined total. The names live in SchemaDef, and SchemaName
 * returns them bare or qualified with the view name. DTOBasic is the row type, and Query inherits
 * all its behaviour from CommonQuery.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BuildingFillPercentageTotal
{
    #region Table Schema

    public class SchemaDef
    {
        /// <summary>
        /// Like the Group view, this name is underscored where the namespace is not; for example,
        /// FnCombinedTotal(true) returns "BuildingFillPercentage_Total.Combined_Total".
        /// </summary>
        public const string TableOrViewName = "BuildingFillPercentage_Total";

        public const string FdConnectionGUID = "ConnectionGUID";

        public const string FdBuildingGUID = "BuildingGUID";

        public const string FdTerminalGUID = "TerminalGUID";

        public const string FdCombinedTotal = "Combined_Total";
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

        public string FnCombinedTotal(bool includeTableName = false)
        {
            var colName = SchemaDef.FdCombinedTotal;
            if (includeTableName)
                colName = SchemaDef.TableOrViewName + "." + colName;
            return colName;
        }
    }

    #endregion

    #region DTO

    /// <summary>
    /// With no GUID column, only IDTOBase is implemented; ConnectionGUID is the one Guid here that
    /// cannot be null.
    /// </summary>
    [Serializable]
    [TableOrView("BuildingFillPercentage_Total")]
    [TableName("BuildingFillPercentage_Total")]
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

        /// <summary>
        /// Null when the view gives no total, rather than 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("Combined_Total")]
        [Utilities.DTO.Reflection.Column("Combined_Total")]
        public int? CombinedTotal { get; set; }

        /// <summary>
        /// Shallow copy made with MemberwiseClone; Guid, nullable and string members leave nothing
        /// mutable shared.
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
