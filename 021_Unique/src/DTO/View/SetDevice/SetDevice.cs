using System;
using Unique.Lib.DB;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib;
using Unique.Cairs.Meta;
using Unique.Cairs.APIBase;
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
        /// Each constant must equal the matching string in SchemaName and in both Column
        /// attributes. Some columns use underscores ("Set_Type_Name") and some do not
        /// ("SetManufacturer"), so a column name cannot be derived from its property name.
        /// </summary>
        public const string TableOrViewName = "SetDevice";
        public const string FdGUID = "GUID";
        public const string FdSetTypeName = "Set_Type_Name";
        public const string FdSetManufacturer = "SetManufacturer";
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
        /// FnNameInSwitch(true) gives "SetDevice.Name_In_Switch", and false gives "Name_In_Switch".
        /// The same pattern holds for every Fn method here.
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
    /// ExplicitColumns makes NPoco map only properties with a Column attribute. Every member is a
    /// value type or a string, which keeps the class binary-serializable.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("SetDevice")]
    [TableName("SetDevice")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// This is a shallow copy. Because all members are value types or immutable strings,
        /// changes to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        //********************************
        //********* Properties **********
        //********************************
        #region Properties

        [Column("GUID")]
        [ColumnAttribute("GUID")]
        public Guid GUID { get; set; }

        [Column("Set_Type_Name")]
        [ColumnAttribute("Set_Type_Name")]
        public string SetTypeName { get; set; }

        /// <summary>
        /// SetManufacturer is the only nullable byte. SwitchType below is not nullable, so a NULL
        /// in that column has no null to map to.
        /// </summary>
        [Column("SetManufacturer")]
        [ColumnAttribute("SetManufacturer")]
        public byte? SetManufacturer { get; set; }

        [Column("SwitchType")]
        [ColumnAttribute("SwitchType")]
        public byte SwitchType { get; set; }

        [Column("SetProtocol")]
        [ColumnAttribute("SetProtocol")]
        public string SetProtocol { get; set; }

        [Column("SetVersion")]
        [ColumnAttribute("SetVersion")]
        public string SetVersion { get; set; }

        /// <summary>
        /// The group totals are bytes, so each column must stay within 0–255. Widening a column in
        /// the view requires widening the matching property.
        /// </summary>
        [Column("TotalStandardGroups")]
        [ColumnAttribute("TotalStandardGroups")]
        public byte TotalStandardGroups { get; set; }

        [Column("TotalSoftGroups")]
        [ColumnAttribute("TotalSoftGroups")]
        public byte TotalSoftGroups { get; set; }

        [Column("Set_Category")]
        [ColumnAttribute("Set_Category")]
        public byte SetCategory { get; set; }

        /// <summary>
        /// ExpansionModuleGUID and ExpansionModuleCount are separate columns. Nothing here keeps a
        /// null module GUID paired with a zero count. Unlike the group totals, the count is an int.
        /// </summary>
        [Column("ExpansionModuleGUID")]
        [ColumnAttribute("ExpansionModuleGUID")]
        public Guid? ExpansionModuleGUID { get; set; }

        [Column("Expansion_Module_Count")]
        [ColumnAttribute("Expansion_Module_Count")]
        public int ExpansionModuleCount { get; set; }

        /// <summary>
        /// BaseSetType holds a nullable Guid, not a name or a number, and is null when the view
        /// gives none.
        /// </summary>
        [Column("Base_Set_Type")]
        [ColumnAttribute("Base_Set_Type")]
        public Guid? BaseSetType { get; set; }

        [Column("TotalFeatureGroups")]
        [ColumnAttribute("TotalFeatureGroups")]
        public byte TotalFeatureGroups { get; set; }

        [Column("TotalExpansionGroups")]
        [ColumnAttribute("TotalExpansionGroups")]
        public byte TotalExpansionGroups { get; set; }

        [Column("Name_In_Switch")]
        [ColumnAttribute("Name_In_Switch")]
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
