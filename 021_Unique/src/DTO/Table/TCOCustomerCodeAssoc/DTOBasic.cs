/*
 * Maps one TCOCustomerCodeAssoc row onto DTOBasic: a GUID key and two GUID links. Parallel
 * attributes serve the Utilities reflection layer and NPoco. Compare.IsMatch checks two rows field
 * by field, Copy duplicates a row, and Query.GetHelper pairs the row type with its SchemaName
 * helper.
 */
using System;

namespace Unique.DTO.Table.TCOCustomerCodeAssoc {
    /// <summary>
    /// Represents the TCOCustomerCodeAssoc table in the database.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView("TCOCustomerCodeAssoc")]
    [Lib.NPoco.TableName("TCOCustomerCodeAssoc"), Lib.NPoco.PrimaryKey("GUID"), Lib.NPoco.ExplicitColumns]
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
        [Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Lib.NPoco.Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID { get; set; }

        /// <summary>
        /// MemberwiseClone copies the three Guid values, which are value types, so editing the copy
        /// leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare {

        /// <summary>
        /// Returns false at the first field that differs; a null argument throws
        /// NullReferenceException when its first field is read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TCOGUID != second.TCOGUID) return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
            return true;
        }

    }

    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCOCustomerCodeAssoc.SchemaName> GetHelper() { return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TCOCustomerCodeAssoc.SchemaName>(); }
    }
}
