/*
 * Describes one row of the SwitchSyncNSetDeviceList view, which combines line, set, button,
 * class-code and feature columns for a switch. Each column name is written as a string literal
 * directly in the attributes, twice per property, and the class does not implement GUIDField.
 * Query closes CommonQuery over DTOBasic, and Copy gives a detached copy of a row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SwitchSyncNSetDeviceList
{
    /// <summary>
    /// Both attributes name the view with the same literal, so a rename must change both.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSyncNSetDeviceList")]
    [TableName("SwitchSyncNSetDeviceList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Each literal appears in both attributes of its property, so renaming a column means
        /// editing two strings that the compiler does not check against each other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID")]
        [Unique.Lib.NPoco.Column("DirectoryLineGUID")]
        public Guid? DirectoryLineGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanListingGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        public Guid? NumberPlanListingGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        /// <summary>
        /// Names with underscores map to properties without them, for example Port_Name to
        /// PortName; the attribute string, not the property name, picks the column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Port_Name")]
        [Unique.Lib.NPoco.Column("Port_Name")]
        public string PortName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Number")]
        [Unique.Lib.NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryDirectoryLineListingGUID")]
        [Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
        public Guid? PrimaryDirectoryLineListingGUID { get; set; }

        /// <summary>
        /// SetGUID is the only Guid member here that cannot be null, and the class has no GUID
        /// property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetGUID")]
        [Unique.Lib.NPoco.Column("SetGUID")]
        public Guid SetGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTypeGUID")]
        [Unique.Lib.NPoco.Column("SetTypeGUID")]
        public Guid? SetTypeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTemplateGUID")]
        [Unique.Lib.NPoco.Column("SetTemplateGUID")]
        public Guid? SetTemplateGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Name_In_Switch")]
        [Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
        public string SetNameInSwitch { get; set; }

        /// <summary>
        /// Set_Category and Category below are both byte?, so each holds 0 to 255 or null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Category")]
        [Unique.Lib.NPoco.Column("Set_Category")]
        public byte? SetCategory { get; set; }

        /// <summary>
        /// ButtonNumber is a non-nullable byte read from Button_Number, unlike the key-feature
        /// view's short read from ButtonNumber; CallAppearanceNumber below is a nullable byte.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public byte ButtonNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Appearance_Number")]
        [Unique.Lib.NPoco.Column("Call_Appearance_Number")]
        public byte? CallAppearanceNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LineClassCodeGUID")]
        [Unique.Lib.NPoco.Column("LineClassCodeGUID")]
        public Guid? LineClassCodeGUID { get; set; }

        /// <summary>
        /// LCC_Access and LCC_Restriction, like their Data_ counterparts, are typed as Guid? rather
        /// than text.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LCC_Access")]
        [Unique.Lib.NPoco.Column("LCC_Access")]
        public Guid? LCCAccess { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LCC_Restriction")]
        [Unique.Lib.NPoco.Column("LCC_Restriction")]
        public Guid? LCCRestriction { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DataLineClassCodeGUID")]
        [Unique.Lib.NPoco.Column("DataLineClassCodeGUID")]
        public Guid? DataLineClassCodeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Data_LCC_Access")]
        [Unique.Lib.NPoco.Column("Data_LCC_Access")]
        public Guid? DataLCCAccess { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Data_LCC_Restriction")]
        [Unique.Lib.NPoco.Column("Data_LCC_Restriction")]
        public Guid? DataLCCRestriction { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Feature_Name")]
        [Unique.Lib.NPoco.Column("Feature_Name")]
        public string FeatureName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Manufacturer_Feature_Name")]
        [Unique.Lib.NPoco.Column("Manufacturer_Feature_Name")]
        public string ManufacturerFeatureName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Feature_Text")]
        [Unique.Lib.NPoco.Column("Switch_Feature_Text")]
        public string SwitchFeatureText { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Category")]
        [Unique.Lib.NPoco.Column("Category")]
        public byte? Category { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FKMName")]
        [Unique.Lib.NPoco.Column("FKMName")]
        public string FKMName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUp_GroupName")]
        [Unique.Lib.NPoco.Column("CallPickUp_GroupName")]
        public string CallPickUpGroupName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_GroupName")]
        [Unique.Lib.NPoco.Column("Intercom_GroupName")]
        public string IntercomGroupName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_Address")]
        [Unique.Lib.NPoco.Column("Intercom_Address")]
        public string IntercomAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CXGRP")]
        [Unique.Lib.NPoco.Column("CXGRP")]
        public string CXGRP { get; set; }

        /// <summary>
        /// RAX is int? and CXGRP above is a string; both keep the column name unchanged as the
        /// property name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RAX")]
        [Unique.Lib.NPoco.Column("RAX")]
        public int? RAX { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Ring_Type")]
        [Unique.Lib.NPoco.Column("Ring_Type")]
        public string RingType { get; set; }

        /// <summary>
        /// MemberwiseClone copies every property by value. They are all value types, nullable value
        /// types or immutable strings, so the clone is independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Empty subclass giving this view its own CommonQuery type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
