/*
 * Names the 24 columns of the SwitchSyncSetDeviceList view twice: SchemaDef as const strings and
 * SchemaName as methods that return the same text. The DTOBasic in this namespace passes the
 * SchemaDef constants to its Reflection Column attributes, which works only because they are
 * compile-time constants. SchemaName serves code that builds names at run time and may need them
 * qualified by the view name. Each name is written as a separate literal in both classes and again
 * in the NPoco attributes of DTOBasic, so a column rename touches three places.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SwitchSyncSetDeviceList
{
    /// <summary>
    /// Several constants keep underscores that the matching C# property names drop. For example
    /// FdPortName is "Port_Name" while the DTO property is PortName; the constant, not the property
    /// name, is the column name.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Equal to the text nameof produces in DTOBasic's TableName attribute, so renaming the
        /// view means changing both.
        /// </summary>
        public const string TableOrViewName = "SwitchSyncSetDeviceList";
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdPortName = "Port_Name";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
        public const string FdSetGUID = "SetGUID";
        public const string FdSetTypeGUID = "SetTypeGUID";
        public const string FdSetTemplateGUID = "SetTemplateGUID";
        public const string FdSetNameInSwitch = "Set_Name_In_Switch";
        public const string FdCardType = "Card_Type";
        public const string FdButtonNumber = "Button_Number";
        public const string FdFeatureName = "Feature_Name";
        public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
        public const string FdSwitchFeatureText = "Switch_Feature_Text";
        public const string FdCategory = "Category";
        public const string FdLineClassCode = "Line_Class_Code";
        public const string FdFKMName = "FKMName";
        public const string FdCallPickUpGroupName = "CallPickUp_GroupName";
        public const string FdIntercomGroupName = "Intercom_GroupName";
        public const string FdIntercomAddress = "Intercom_Address";
        public const string FdCXGRP = "CXGRP";
        public const string FdRAX = "RAX";
    }

    /// <summary>
    /// The class holds no state, so any instance gives the same results, and each call builds its
    /// string afresh.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare view name, without the trailing dot that the Fn methods add when
        /// includeTableName is true.
        /// </summary>
        public string TableOrViewName() => "SwitchSyncSetDeviceList";

        /// <summary>
        /// With includeTableName true this returns "SwitchSyncSetDeviceList.DirectoryLineGUID";
        /// with the default false it returns "DirectoryLineGUID", the same text as
        /// SchemaDef.FdDirectoryLineGUID.
        /// </summary>
        public string FnDirectoryLineGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}DirectoryLineGUID";

        public string FnNumberPlanListingGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}NumberPlanListingGUID";

        public string FnSiteGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}SiteGUID";

        public string FnSwitchGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}SwitchGUID";

        /// <summary>
        /// The result keeps the underscore: FnPortName(true) is
        /// "SwitchSyncSetDeviceList.Port_Name", not a form built from the method name.
        /// </summary>
        public string FnPortName(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Port_Name";

        public string FnDirectoryNumber(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Directory_Number";

        /// <summary>
        /// The prefix is joined by plain concatenation, with no brackets or quotes added around the
        /// view or column part.
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}PrimaryDirectoryLineListingGUID";

        public string FnSetGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}SetGUID";

        public string FnSetTypeGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}SetTypeGUID";

        public string FnSetTemplateGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}SetTemplateGUID";

        public string FnSetNameInSwitch(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Set_Name_In_Switch";

        public string FnCardType(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Card_Type";

        public string FnButtonNumber(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Button_Number";

        public string FnFeatureName(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Feature_Name";

        public string FnManufacturerFeatureName(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Manufacturer_Feature_Name";

        public string FnSwitchFeatureText(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Switch_Feature_Text";

        public string FnCategory(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Category";

        public string FnLineClassCode(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Line_Class_Code";

        public string FnFKMName(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}FKMName";

        public string FnCallPickUpGroupName(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}CallPickUp_GroupName";

        public string FnIntercomGroupName(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Intercom_GroupName";

        public string FnIntercomAddress(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}Intercom_Address";

        public string FnCXGRP(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}CXGRP";

        /// <summary>
        /// RAX is the last of the 24 columns. A new column needs a constant in SchemaDef, a method
        /// here and a property in DTOBasic.
        /// </summary>
        public string FnRAX(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceList." : "")}RAX";
    }
}
