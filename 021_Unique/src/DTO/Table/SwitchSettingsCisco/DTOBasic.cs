/*
 * Maps one SwitchSettingsCisco row, keyed by GUID, to a serializable object holding a switch
 * reference and four boolean sync options. Each property names its column twice, once for the
 * project's reflection utilities and once for NPoco; with ExplicitColumns, NPoco maps only
 * properties that carry its Column attribute.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSettingsCisco
{
    [Serializable()]
    [Utilities.DTO.Reflection.TableOrView("SwitchSettingsCisco")]
    [TableName("SwitchSettingsCisco")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        /// <summary>
        /// GUID is marked as the key in both attribute sets and in PrimaryKey("GUID") on the class,
        /// so a rename must change all three.
        /// </summary>
        [Utilities.DTO.Reflection.PrimaryKey()]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }
        [Utilities.DTO.Reflection.Column("Sync_Only_Changes")]
        [Column("Sync_Only_Changes")]
        public bool SyncOnlyChanges { get; set; }
        [Utilities.DTO.Reflection.Column("Sync_Registration_Login_Information")]
        [Column("Sync_Registration_Login_Information")]
        public bool SyncRegistrationLoginInformation { get; set; }
        [Utilities.DTO.Reflection.Column("Sync_Registration_Extension_Mobility")]
        [Column("Sync_Registration_Extension_Mobility")]
        public bool SyncRegistrationExtensionMobility { get; set; }
        [Utilities.DTO.Reflection.Column("Sync_Product_Specific_Configuration_Layout")]
        [Column("Sync_Product_Specific_Configuration_Layout")]
        public bool SyncProductSpecificConfigurationLayout { get; set; }

        /// <summary>
        /// Makes a shallow copy; every property is a Guid or a bool, so the copy shares nothing
        /// with its source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
