/*
 * Maps one TDMToVoipAssociationMain row onto DTOBasic for both the Utilities reflection layer and
 * NPoco: a GUID key, an association set name, two required switch GUIDs and an optional lookup
 * GUID. Compare.IsMatch checks all five columns, and Query.GetHelper builds a helper typed with
 * this namespace's SchemaName.
 */
using System;

namespace Unique.DTO.Table.TDMToVoipAssociationMain {
    /// <summary>
    /// Represents the TDMToVoipAssociationMain table in the database.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView("TDMToVoipAssociationMain")]
    [Lib.NPoco.TableName("TDMToVoipAssociationMain"), Lib.NPoco.PrimaryKey("GUID"), Lib.NPoco.ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase
        , CoreBase.DTO.GUIDField
    {
        [Utilities.DTO.Reflection.PrimaryKey]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column("Association_Set")]
        [Lib.NPoco.Column("Association_Set")]
        public String AssociationSet { get; set; }
        /// <summary>
        /// The column names mix styles: From_SwitchGuid has an underscore that the property
        /// FromSwitchGuid lacks, so the attribute strings decide the mapping.
        /// </summary>
        [Utilities.DTO.Reflection.Column("From_SwitchGuid")]
        [Lib.NPoco.Column("From_SwitchGuid")]
        public System.Guid FromSwitchGuid { get; set; }
        [Utilities.DTO.Reflection.Column("To_SwitchGuid")]
        [Lib.NPoco.Column("To_SwitchGuid")]
        public System.Guid ToSwitchGuid { get; set; }
        /// <summary>
        /// Only this link is nullable; the two switch GUIDs always hold a value, which is
        /// Guid.Empty if never set.
        /// </summary>
        [Utilities.DTO.Reflection.Column("LookupMainGuid")]
        [Lib.NPoco.Column("LookupMainGuid")]
        public System.Guid? LookupMainGuid { get; set; }

        public DTOBasic Copy() {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare {

        /// <summary>
        /// Example: two rows that are equal except for LookupMainGuid, null in one and a value in
        /// the other, return false at that last check.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.AssociationSet != second.AssociationSet) return false;
            if (first.FromSwitchGuid != second.FromSwitchGuid) return false;
            if (first.ToSwitchGuid != second.ToSwitchGuid) return false;
            if (first.LookupMainGuid != second.LookupMainGuid) return false;
            return true;
        }

    }

    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TDMToVoipAssociationMain.SchemaName> GetHelper() { return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TDMToVoipAssociationMain.SchemaName>(); }
    }
}
