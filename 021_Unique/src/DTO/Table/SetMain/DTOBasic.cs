/*
 * Maps one SetMain row to an object, with GUID as primary key and SiteGUID as the only other
 * non-nullable Guid. The remaining references are nullable Guids, alongside strings, a byte array,
 * a nullable flag and a nullable integer. Each property names its database column with the same
 * string in both attribute sets, and that string often differs from the property name by
 * underscores. Copy returns a shallow clone.
 */
using System;

namespace Unique.DTO.Table.SetMain {
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SetMain")]
    [Unique.Lib.NPoco.TableName("SetMain")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic: Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField {
        
        /// <summary>
        /// GUID is the key in both attribute sets and the only property marked with PrimaryKey.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
    
        /// <summary>
        /// Stored as Set_Device_Identifier. The property name drops the underscores, so queries
        /// built from strings must use the column spelling from the attribute.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier")]
        [Unique.Lib.NPoco.Column("Set_Device_Identifier")]
        public string SetDeviceIdentifier { get; set; }
    
        /// <summary>
        /// From here through FeatureKeyMapGUID, apart from the PortDescription string, the
        /// references are Guid? and can hold null. Compare.IsMatch treats null as different from
        /// Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }
    
        /// <summary>
        /// Column and property are both spelled TCOGuid, unlike the GUID casing of the other
        /// reference columns, and the attribute strings must keep that spelling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
        [Unique.Lib.NPoco.Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("SetTemplateGUID")]
        [Unique.Lib.NPoco.Column("SetTemplateGUID")]
        public Guid? SetTemplateGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("SetTypeGUID")]
        [Unique.Lib.NPoco.Column("SetTypeGUID")]
        public Guid? SetTypeGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("PortGUID")]
        [Unique.Lib.NPoco.Column("PortGUID")]
        public Guid? PortGUID { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("PortDescription")]
        [Unique.Lib.NPoco.Column("PortDescription")]
        public string PortDescription { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("FeatureKeyMapGUID")]
        [Unique.Lib.NPoco.Column("FeatureKeyMapGUID")]
        public Guid? FeatureKeyMapGUID { get; set; }
    
        /// <summary>
        /// PendingScripts is the only byte[] property. Copy leaves the clone pointing at the same
        /// array, so changing its bytes in place changes both objects. Compare.IsMatch does not
        /// test it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PendingScripts")]
        [Unique.Lib.NPoco.Column("PendingScripts")]
        public byte[] PendingScripts { get; set; }
    
        /// <summary>
        /// Held as text under Trouble_Restoration_Priority, not as a number, so "10" and "010" are
        /// different values to Compare.IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Trouble_Restoration_Priority")]
        [Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }
    
        /// <summary>
        /// IP_Address and MAC_Address are free strings with no format checks in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("IP_Address")]
        [Unique.Lib.NPoco.Column("IP_Address")]
        public string IPAddress { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("MAC_Address")]
        [Unique.Lib.NPoco.Column("MAC_Address")]
        public string MACAddress { get; set; }
    
        /// <summary>
        /// Set_Misc_1 to Set_Misc_20 are twenty string columns, one property each. The property
        /// names have no underscores (SetMisc1), while the column names do (Set_Misc_1).
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_1")]
        [Unique.Lib.NPoco.Column("Set_Misc_1")]
        public string SetMisc1 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_2")]
        [Unique.Lib.NPoco.Column("Set_Misc_2")]
        public string SetMisc2 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_3")]
        [Unique.Lib.NPoco.Column("Set_Misc_3")]
        public string SetMisc3 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_4")]
        [Unique.Lib.NPoco.Column("Set_Misc_4")]
        public string SetMisc4 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_5")]
        [Unique.Lib.NPoco.Column("Set_Misc_5")]
        public string SetMisc5 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_6")]
        [Unique.Lib.NPoco.Column("Set_Misc_6")]
        public string SetMisc6 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_7")]
        [Unique.Lib.NPoco.Column("Set_Misc_7")]
        public string SetMisc7 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_8")]
        [Unique.Lib.NPoco.Column("Set_Misc_8")]
        public string SetMisc8 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_9")]
        [Unique.Lib.NPoco.Column("Set_Misc_9")]
        public string SetMisc9 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_10")]
        [Unique.Lib.NPoco.Column("Set_Misc_10")]
        public string SetMisc10 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_11")]
        [Unique.Lib.NPoco.Column("Set_Misc_11")]
        public string SetMisc11 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_12")]
        [Unique.Lib.NPoco.Column("Set_Misc_12")]
        public string SetMisc12 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_13")]
        [Unique.Lib.NPoco.Column("Set_Misc_13")]
        public string SetMisc13 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_14")]
        [Unique.Lib.NPoco.Column("Set_Misc_14")]
        public string SetMisc14 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_15")]
        [Unique.Lib.NPoco.Column("Set_Misc_15")]
        public string SetMisc15 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_16")]
        [Unique.Lib.NPoco.Column("Set_Misc_16")]
        public string SetMisc16 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_17")]
        [Unique.Lib.NPoco.Column("Set_Misc_17")]
        public string SetMisc17 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_18")]
        [Unique.Lib.NPoco.Column("Set_Misc_18")]
        public string SetMisc18 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_19")]
        [Unique.Lib.NPoco.Column("Set_Misc_19")]
        public string SetMisc19 { get; set; }
    
        /// <summary>
        /// Set_Misc_20 closes the run. Adding another would need a new property with both Column
        /// attributes, plus a matching check in Compare.IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_20")]
        [Unique.Lib.NPoco.Column("Set_Misc_20")]
        public string SetMisc20 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Set_Name_In_Switch")]
        [Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
        public string SetNameInSwitch { get; set; }
    
        /// <summary>
        /// bool? lets the column hold null as a third state besides true and false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Hybrid_Digital")]
        [Unique.Lib.NPoco.Column("Hybrid_Digital")]
        public bool? HybridDigital { get; set; }
    
        /// <summary>
        /// int? under Primary_Number_Button. A null value is treated by Compare.IsMatch as
        /// different from 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Primary_Number_Button")]
        [Unique.Lib.NPoco.Column("Primary_Number_Button")]
        public int? PrimaryNumberButton { get; set; }
    
        /// <summary>
        /// Coverage_Path_1 and Coverage_Path_2 are separate string columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Coverage_Path_1")]
        [Unique.Lib.NPoco.Column("Coverage_Path_1")]
        public string CoveragePath1 { get; set; }
    
        [Unique.Utilities.DTO.Reflection.Column("Coverage_Path_2")]
        [Unique.Lib.NPoco.Column("Coverage_Path_2")]
        public string CoveragePath2 { get; set; }
    
        /// <summary>
        /// EmergencyResponseLocationGUID is the last mapped column and is nullable like the other
        /// optional references.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("EmergencyResponseLocationGUID")]
        [Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID")]
        public Guid? EmergencyResponseLocationGUID { get; set; }

        /// <summary>
        /// Shallow clone: value fields and string references are copied as they are, so the result
        /// compares equal under Compare.IsMatch until either object is changed.
        /// </summary>
        public DTOBasic Copy() => (DTOBasic) MemberwiseClone();
    }
}
