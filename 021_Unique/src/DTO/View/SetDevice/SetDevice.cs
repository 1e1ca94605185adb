/*
 * Maps rows of the SetDevice table or view to DTOBasic objects. Each object describes a set type:
 * its name, manufacturer, switch type, protocol and version, several group counts, category,
 * expansion module details, base set type, and its name in the switch. SchemaDef lists column
 * names as constants, and SchemaName returns them bare or qualified with the table name. DTOBasic
 * binds each property to the same names through two Column attributes. Query is an empty
 * CommonQuery subclass typed to DTOBasic. Newtonsoft.Json is imported, but nothing here refers to
 * it.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib;
using Newtonsoft.Json;
namespace Unique.DTO.View.SetDevice
{
    #region DTOs

    //********************************
    //******** Schema Definition *****
    //********************************
    #region Schema Definition
    public class SchemaDef
    {
        /// <summary>
        /// These constants are compiled into callers, so changing one requires rebuilding
        /// dependents.
        /// </summary>
        public const string TableOrViewName = "SetDevice";
        public const string FdGUID = "GUID";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSetManufacturer = "SetManufacturer";
        /// <summary>
        /// In this table or view the column is SwitchType, with no underscore. Other tables spell
        /// it Switch_Type, so names cannot be reused across DTOs.
        /// </summary>
        public const string FdSwitchType = "SwitchType";
        public const string FdSetProtocol = "SetProtocol";
        public const string FdSetVersion = "SetVersion";
        public const string FdTotalStandardGroups = "TotalStandardGroups";
        public const string FdTotalSoftGroups = "TotalSoftGroups";
        public const string FdSetCategory = "Set_Category";
        public const string FdExpansionModuleGUID = "ExpansionModuleGUID";
        public const string FdExpansionModuleCount = "Expansion_Module_Count";
        public const string FdBaseSetType = "Base_Set_Type";
        public const string FdTotalFeatureGroups = "TotalFeatureGroups";
        public const string FdTotalExpansionGroups = "TotalExpansionGroups";
        public const string FdNameInSwitch = "Name_In_Switch";
    }
    #endregion

    //********************************
    //******** Schema DB Name  **************
    //********************************
    #region Schema DB Name 
    public class SchemaName
    {

        public string TableOrViewName() { return "SetDevice"; }
        /// <summary>
        /// FnGUID(true) returns "SetDevice.GUID". Every other Fn method joins "SetDevice", a dot
        /// and its own column name the same way.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var val = "GUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnSetTypeName(bool includeTableName = false)
        {
            var val = "Set_Type_Name";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnSetManufacturer(bool includeTableName = false)
        {
            var val = "SetManufacturer";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnSwitchType(bool includeTableName = false)
        {
            var val = "SwitchType";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnSetProtocol(bool includeTableName = false)
        {
            var val = "SetProtocol";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnSetVersion(bool includeTableName = false)
        {
            var val = "SetVersion";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnTotalStandardGroups(bool includeTableName = false)
        {
            var val = "TotalStandardGroups";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnTotalSoftGroups(bool includeTableName = false)
        {
            var val = "TotalSoftGroups";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnSetCategory(bool includeTableName = false)
        {
            var val = "Set_Category";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnExpansionModuleGUID(bool includeTableName = false)
        {
            var val = "ExpansionModuleGUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnExpansionModuleCount(bool includeTableName = false)
        {
            var val = "Expansion_Module_Count";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnBaseSetType(bool includeTableName = false)
        {
            var val = "Base_Set_Type";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnTotalFeatureGroups(bool includeTableName = false)
        {
            var val = "TotalFeatureGroups";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnTotalExpansionGroups(bool includeTableName = false)
        {
            var val = "TotalExpansionGroups";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }
        public string FnNameInSwitch(bool includeTableName = false)
        {
            var val = "Name_In_Switch";
            return includeTableName ?  string.Format("{0}.{1}", "SetDevice", val) : val;
        }

    };

    #endregion

    #region DTOBasic



    /// <summary>
    /// Each property's two Column attributes must match. Under ExplicitColumns, only attributed
    /// properties are mapped.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("SetDevice")]
    [TableName("SetDevice")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// A shallow clone is a full copy here, because all properties are value types or immutable
        /// strings.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        //********************************
        //********* Properties **********
        //********************************
        #region Properties

        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Set_Type_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Type_Name")]
        public string SetTypeName { get; set; }

        /// <summary>
        /// SetManufacturer is a nullable byte, while SwitchType is not. A new instance starts
        /// SwitchType at 0 but SetManufacturer at null.
        /// </summary>
        [Unique.Lib.NPoco.Column("SetManufacturer")]
        [Unique.Utilities.DTO.Reflection.Column("SetManufacturer")]
        public byte? SetManufacturer { get; set; }

        [Unique.Lib.NPoco.Column("SwitchType")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchType")]
        public byte SwitchType { get; set; }

        [Unique.Lib.NPoco.Column("SetProtocol")]
        [Unique.Utilities.DTO.Reflection.Column("SetProtocol")]
        public string SetProtocol { get; set; }

        [Unique.Lib.NPoco.Column("SetVersion")]
        [Unique.Utilities.DTO.Reflection.Column("SetVersion")]
        public string SetVersion { get; set; }

        /// <summary>
        /// Every group count is a non-nullable byte, so each is limited to 0 to 255 and defaults to
        /// 0. Adding two counts, e.g. 200 + 100, gives an int of 300 in C#, and that sum does not
        /// fit back into a byte without a cast.
        /// </summary>
        [Unique.Lib.NPoco.Column("TotalStandardGroups")]
        [Unique.Utilities.DTO.Reflection.Column("TotalStandardGroups")]
        public byte TotalStandardGroups { get; set; }

        [Unique.Lib.NPoco.Column("TotalSoftGroups")]
        [Unique.Utilities.DTO.Reflection.Column("TotalSoftGroups")]
        public byte TotalSoftGroups { get; set; }

        [Unique.Lib.NPoco.Column("Set_Category")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Category")]
        public byte SetCategory { get; set; }

        [Unique.Lib.NPoco.Column("ExpansionModuleGUID")]
        [Unique.Utilities.DTO.Reflection.Column("ExpansionModuleGUID")]
        public Guid? ExpansionModuleGUID { get; set; }

        /// <summary>
        /// ExpansionModuleCount is a plain int, unlike the byte group counts, and sits next to a
        /// nullable module key. A zero count with a null key, or the reverse, is not ruled out by
        /// this type.
        /// </summary>
        [Unique.Lib.NPoco.Column("Expansion_Module_Count")]
        [Unique.Utilities.DTO.Reflection.Column("Expansion_Module_Count")]
        public int ExpansionModuleCount { get; set; }

        /// <summary>
        /// Typed as a nullable Guid despite its name, so it holds a key, not a name. Null means no
        /// base set type.
        /// </summary>
        [Unique.Lib.NPoco.Column("Base_Set_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Base_Set_Type")]
        public Guid? BaseSetType { get; set; }

        [Unique.Lib.NPoco.Column("TotalFeatureGroups")]
        [Unique.Utilities.DTO.Reflection.Column("TotalFeatureGroups")]
        public byte TotalFeatureGroups { get; set; }

        [Unique.Lib.NPoco.Column("TotalExpansionGroups")]
        [Unique.Utilities.DTO.Reflection.Column("TotalExpansionGroups")]
        public byte TotalExpansionGroups { get; set; }

        /// <summary>
        /// This is free text, and it can be null like the other string properties.
        /// </summary>
        [Unique.Lib.NPoco.Column("Name_In_Switch")]
        [Unique.Utilities.DTO.Reflection.Column("Name_In_Switch")]
        public string NameInSwitch { get; set; }

        #endregion

    }
    #endregion

    //********************************
    //******** DTO  Query     ********
    //********************************
    #region DTOQuery
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
    #endregion

    #endregion
}
