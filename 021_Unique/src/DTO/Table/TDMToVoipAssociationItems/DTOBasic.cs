/*
 * Maps one TDMToVoipAssociationItems row onto DTOBasic: a GUID key, a required
 * TDMToVoipAssociationMainGuid, switch field names, an optional Translation_Main_Guid, a default
 * value and an overwrite flag. Parallel attributes give the Utilities reflection layer and NPoco
 * the same column names. Compare.IsMatch tests rows field by field, and Query.GetHelper pairs the
 * type with SchemaName.
 */
using System;

namespace Unique.DTO.Table.TDMToVoipAssociationItems {
    /// <summary>
    /// Represents the TDMToVoipAssociationItems table in the database.
    /// </summary>
    [Serializable]
    [Utilities.DTO.Reflection.TableOrView("TDMToVoipAssociationItems")]
    [Lib.NPoco.TableName("TDMToVoipAssociationItems"), Lib.NPoco.PrimaryKey("GUID"), Lib.NPoco.ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase
        , CoreBase.DTO.GUIDField
    {
        [Utilities.DTO.Reflection.PrimaryKey]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// A non-nullable Guid, so an unset value reads as Guid.Empty rather than null.
        /// </summary>
        [Utilities.DTO.Reflection.Column("TDMToVoipAssociationMainGuid")]
        [Lib.NPoco.Column("TDMToVoipAssociationMainGuid")]
        public System.Guid TDMToVoipAssociationMainGuid { get; set; }
        [Utilities.DTO.Reflection.Column("To_Switch_Field_Group")]
        [Lib.NPoco.Column("To_Switch_Field_Group")]
        public String ToSwitchFieldGroup { get; set; }
        [Utilities.DTO.Reflection.Column("To_Switch_Field")]
        [Lib.NPoco.Column("To_Switch_Field")]
        public String ToSwitchField { get; set; }
        [Utilities.DTO.Reflection.Column("From_Switch_Field")]
        [Lib.NPoco.Column("From_Switch_Field")]
        public String FromSwitchField { get; set; }
        /// <summary>
        /// Guid? allows null, which IsMatch treats as equal only to another null.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Translation_Main_Guid")]
        [Lib.NPoco.Column("Translation_Main_Guid")]
        public System.Guid? TranslationMainGuid { get; set; }
        [Utilities.DTO.Reflection.Column("Default_Value")]
        [Lib.NPoco.Column("Default_Value")]
        public String DefaultValue { get; set; }
        /// <summary>
        /// A plain bool, so it is false on a newly constructed DTOBasic.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Overwrite_Existing")]
        [Lib.NPoco.Column("Overwrite_Existing")]
        public bool OverwriteExisting { get; set; }

        /// <summary>
        /// A shallow copy: the four String properties are shared references that cannot be changed
        /// in place, so assigning a new string on the copy leaves the original as it was.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare {

        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.TDMToVoipAssociationMainGuid != second.TDMToVoipAssociationMainGuid) return false;
            // String fields compare by ordinal value, and a null string never matches a non-null
            // one.
            if (first.ToSwitchFieldGroup != second.ToSwitchFieldGroup) return false;
            if (first.ToSwitchField != second.ToSwitchField) return false;
            if (first.FromSwitchField != second.FromSwitchField) return false;
            if (first.TranslationMainGuid != second.TranslationMainGuid) return false;
            if (first.DefaultValue != second.DefaultValue) return false;
            if (first.OverwriteExisting != second.OverwriteExisting) return false;
            return true;
        }

    }

    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TDMToVoipAssociationItems.SchemaName> GetHelper() { return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, Unique.DTO.Table.TDMToVoipAssociationItems.SchemaName>(); }
    }
}
