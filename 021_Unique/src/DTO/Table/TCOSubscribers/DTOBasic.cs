/*
 * Maps one TCOSubscribers row, a GUID key linking a TCOGUID to a SubscriberGUID, onto DTOBasic
 * with parallel Utilities and NPoco attributes. The Compare and Query classes beside it work on
 * that type.
 */
using System;

namespace Unique.DTO.Table.TCOSubscribers {
    /// <summary>
    /// Represents the TCOSubscribers table in the database.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView("TCOSubscribers")]
    [Lib.NPoco.TableName("TCOSubscribers"), Lib.NPoco.PrimaryKey("GUID"), Lib.NPoco.ExplicitColumns]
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
        [Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Lib.NPoco.Column("SubscriberGUID")]
        public System.Guid SubscriberGUID { get; set; }

        /// <summary>
        /// MemberwiseClone returns a new object, and all three properties are Guid values, so the
        /// copy is fully detached.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare {

        /// <summary>
        /// Two rows match only when GUID, TCOGUID and SubscriberGUID are all equal; for example,
        /// the same key with another SubscriberGUID returns false.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TCOGUID != second.TCOGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            return true;
        }

    }

    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh helper on each call, typed with this namespace's SchemaName.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCOSubscribers.SchemaName> GetHelper() { return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCOSubscribers.SchemaName>(); }
    }
}
