/*
 * Maps one TCODirectAccountAssoc row onto DTOBasic: a GUID key with TCOGUID and AccountGUID links.
 * Each property carries one attribute for the Utilities reflection layer and one for NPoco, both
 * naming the same column. Compare.IsMatch, Copy and Query.GetHelper all work on that row type.
 */
using System;

namespace Unique.DTO.Table.TCODirectAccountAssoc {
    /// <summary>
    /// Represents the TCODirectAccountAssoc table in the database.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView("TCODirectAccountAssoc")]
    [Lib.NPoco.TableName("TCODirectAccountAssoc"), Lib.NPoco.PrimaryKey("GUID"), Lib.NPoco.ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase
        , CoreBase.DTO.GUIDField
    {
        /// <summary>
        /// ExplicitColumns on the class makes NPoco map only properties marked with its Column
        /// attribute, so a new property needs that attribute to be mapped.
        /// </summary>
        [Utilities.DTO.Reflection.PrimaryKey]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column("TCOGUID")]
        [Lib.NPoco.Column("TCOGUID")]
        public System.Guid TCOGUID { get; set; }
        [Utilities.DTO.Reflection.Column("AccountGUID")]
        [Lib.NPoco.Column("AccountGUID")]
        public System.Guid AccountGUID { get; set; }

        public DTOBasic Copy() {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare {

        /// <summary>
        /// Compares GUID, then TCOGUID, then AccountGUID, and returns false at the first mismatch;
        /// both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TCOGUID != second.TCOGUID) return false;
            if (first.AccountGUID != second.AccountGUID) return false;
            return true;
        }

    }

    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCODirectAccountAssoc.SchemaName> GetHelper() { return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCODirectAccountAssoc.SchemaName>(); }
    }
}
