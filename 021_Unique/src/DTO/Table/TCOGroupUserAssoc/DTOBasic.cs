/*
 * Maps one TCOGroupUserAssoc row, a GUID key joining a TCOGUID to a UserGUID, for both the
 * Utilities reflection layer and NPoco. Compare.IsMatch tests all three columns for equality, and
 * Copy yields an independent duplicate.
 */
using System;

namespace Unique.DTO.Table.TCOGroupUserAssoc {
    /// <summary>
    /// Represents the TCOGroupUserAssoc table in the database.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView("TCOGroupUserAssoc")]
    [Lib.NPoco.TableName("TCOGroupUserAssoc"), Lib.NPoco.PrimaryKey("GUID"), Lib.NPoco.ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase
        , CoreBase.DTO.GUIDField
    {
        [Utilities.DTO.Reflection.PrimaryKey]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column("TCOGUID")]
        [Lib.NPoco.Column("TCOGUID")]
        public System.Guid TCOGUID { get; set; }
        [Utilities.DTO.Reflection.Column("UserGUID")]
        [Lib.NPoco.Column("UserGUID")]
        public System.Guid UserGUID { get; set; }

        /// <summary>
        /// A shallow clone is enough because every property is a Guid value type, so the copy
        /// shares no mutable state with the original.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TCOGUID != second.TCOGUID) return false;
            if (first.UserGUID != second.UserGUID) return false;
            return true;
        }

    }

    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call constructs a new InstanceTableQuery bound to DTOBasic and this table's
        /// SchemaName, so callers share no helper instance.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCOGroupUserAssoc.SchemaName> GetHelper() { return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCOGroupUserAssoc.SchemaName>(); }
    }
}
