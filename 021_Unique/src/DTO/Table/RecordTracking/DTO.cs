/*
 * Maps rows of the RecordTracking table onto DTOBasic. A row holds only a GUID key and a one-byte
 * repair type. The file also provides a field-by-field comparer and a query helper typed with this
 * table's SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using SchemaName = Unique.DTO.Table.RecordTracking.SchemaName;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.RecordTracking
{
    #region DTO

    [global::System.Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("RecordTracking")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// A Byte, so the mapped value lies in the range 0 to 255.
        /// </summary>
        [Column(SchemaDef.FdRepairType)]
        [NPoco.Column(SchemaDef.FdRepairType)]
        public Byte RepairType { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    #endregion

    
    #region DataCompare

    public class Compare
    {
        /// <summary>
        /// Returns true only when both GUID and RepairType are equal. Both arguments must be
        /// non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.RepairType != second.RepairType) return false;
            return true;
        }

    }
    #endregion

    #region DAO

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call yields a new helper.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion

}
