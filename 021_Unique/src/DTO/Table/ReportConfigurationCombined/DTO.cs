/*
 * Maps rows of the ReportConfigurationCombined table onto DTOBasic. Each row links a master report
 * configuration GUID to a sub report configuration GUID, with an integer SortOrder.
 * Compare.IsMatch tests two rows for equality on all four fields, and Query.GetHelper returns a
 * query helper typed with this table's SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using SchemaName = Unique.DTO.Table.ReportConfigurationCombined.SchemaName;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.ReportConfigurationCombined
{
    #region DTO

    [global::System.Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("ReportConfigurationCombined")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdMasterReportConfigurationGUID)]
        [NPoco.Column(SchemaDef.FdMasterReportConfigurationGUID)]
        public Guid MasterReportConfigurationGUID { get; set; }

        [Column(SchemaDef.FdSubReportConfigurationGUID)]
        [NPoco.Column(SchemaDef.FdSubReportConfigurationGUID)]
        public Guid SubReportConfigurationGUID { get; set; }

        /// <summary>
        /// SortOrder is a plain int, so equal or negative values are representable; nothing here
        /// orders rows by it.
        /// </summary>
        [Column(SchemaDef.FdSortOrder)]
        [NPoco.Column(SchemaDef.FdSortOrder)]
        public int SortOrder { get; set; }

        public DTOBasic Copy()
        {
            // All four properties are value types, so the clone is fully independent of its
            // source.
            return (DTOBasic)MemberwiseClone();
        }
    }

    #endregion

    
    #region DataCompare

    public class Compare
    {
        /// <summary>
        /// All four fields are value types, so the comparison is exact and has no null cases beyond
        /// the arguments, which must be non-null. Two rows with the same links and order but
        /// different GUIDs do not match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.MasterReportConfigurationGUID != second.MasterReportConfigurationGUID) return false;
            if (first.SubReportConfigurationGUID != second.SubReportConfigurationGUID) return false;
            if (first.SortOrder != second.SortOrder) return false;
            return true;
        }

    }
    #endregion

    #region DAO

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion

}
