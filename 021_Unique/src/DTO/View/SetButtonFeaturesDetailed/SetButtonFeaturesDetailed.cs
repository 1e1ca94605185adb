/*
 * Maps rows of the SetButtonFeaturesDetailed table or view to DTOBasic objects. Each object joins
 * a set-button feature link with its feature name and text, switch type, category, add and delete
 * codes, and an optional feature code key. SchemaDef lists the column names as constants, and
 * SchemaName returns them bare or prefixed with the table name. DTOBasic binds properties to the
 * same names through two Column attributes. Query is an empty subclass of CommonQuery typed to
 * DTOBasic. Column names must stay the same across all three places.
 */
using System;
using System.ComponentModel;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib;
namespace Unique.DTO.View.SetButtonFeaturesDetailed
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
        public const string TableOrViewName = "SetButtonFeaturesDetailed";
        public const string FdGUID = "GUID";
        /// <summary>
        /// Some columns here have no underscores (the GUID key columns) and others do. Each
        /// constant must match the database spelling exactly.
        /// </summary>
        public const string FdSetButtonFeaturesGUID = "SetButtonFeaturesGUID";
        public const string FdSwitchFeatureGUID = "SwitchFeatureGUID";
        public const string FdSetButtonGUID = "SetButtonGUID";
        public const string FdFeatureName = "Feature_Name";
        public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
        public const string FdSwitchFeatureText = "Switch_Feature_Text";
        public const string FdSwitchType = "Switch_Type";
        public const string FdCategory = "Category";
        public const string FdAddFeatureCode = "Add_Feature_Code";
        public const string FdDeleteFeatureCode = "Delete_Feature_Code";
        /// <summary>
        /// This is the only key column besides GUID that the DTO types as nullable.
        /// </summary>
        public const string FdSwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
    }
    #endregion

    //********************************
    //******** Schema DB Name  **************
    //********************************
    #region Schema DB Name 
    public class SchemaName
    {

        public string TableOrViewName() { return "SetButtonFeaturesDetailed"; }
        /// <summary>
        /// With includeTableName true, this returns "SetButtonFeaturesDetailed.GUID"; otherwise it
        /// returns "GUID". The other Fn methods apply the same rule to their own column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var val = "GUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnSetButtonFeaturesGUID(bool includeTableName = false)
        {
            var val = "SetButtonFeaturesGUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnSwitchFeatureGUID(bool includeTableName = false)
        {
            var val = "SwitchFeatureGUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnSetButtonGUID(bool includeTableName = false)
        {
            var val = "SetButtonGUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnFeatureName(bool includeTableName = false)
        {
            var val = "Feature_Name";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnManufacturerFeatureName(bool includeTableName = false)
        {
            var val = "Manufacturer_Feature_Name";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnSwitchFeatureText(bool includeTableName = false)
        {
            var val = "Switch_Feature_Text";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnSwitchType(bool includeTableName = false)
        {
            var val = "Switch_Type";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnCategory(bool includeTableName = false)
        {
            var val = "Category";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnAddFeatureCode(bool includeTableName = false)
        {
            var val = "Add_Feature_Code";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnDeleteFeatureCode(bool includeTableName = false)
        {
            var val = "Delete_Feature_Code";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }
        public string FnSwitchFeatureCodeGUID(bool includeTableName = false)
        {
            var val = "SwitchFeatureCodeGUID";
            return includeTableName ?  string.Format("{0}.{1}", "SetButtonFeaturesDetailed", val) : val;
        }

    };

    #endregion

    #region DTOBasic



    /// <summary>
    /// Both Column attributes on each property must name the same column. Under ExplicitColumns, a
    /// property without one is not mapped.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("SetButtonFeaturesDetailed")]
    [TableName("SetButtonFeaturesDetailed")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// A shallow clone gives an independent copy, because all properties are Guids, nullable
        /// Guids, bytes or immutable strings.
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

        /// <summary>
        /// The three link keys are non-nullable Guids, so each mapped row is expected to carry all
        /// of them.
        /// </summary>
        [Unique.Lib.NPoco.Column("SetButtonFeaturesGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SetButtonFeaturesGUID")]
        public Guid SetButtonFeaturesGUID { get; set; }

        [Unique.Lib.NPoco.Column("SwitchFeatureGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchFeatureGUID")]
        public Guid SwitchFeatureGUID { get; set; }

        [Unique.Lib.NPoco.Column("SetButtonGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
        public Guid SetButtonGUID { get; set; }

        [Unique.Lib.NPoco.Column("Feature_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Feature_Name")]
        public string FeatureName { get; set; }

        [Unique.Lib.NPoco.Column("Manufacturer_Feature_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Manufacturer_Feature_Name")]
        public string ManufacturerFeatureName { get; set; }

        [Unique.Lib.NPoco.Column("Switch_Feature_Text")]
        [Unique.Utilities.DTO.Reflection.Column("Switch_Feature_Text")]
        public string SwitchFeatureText { get; set; }

        /// <summary>
        /// SwitchType and Category are non-nullable bytes (0 to 255) and start at 0 on a new
        /// instance. No value is interpreted here.
        /// </summary>
        [Unique.Lib.NPoco.Column("Switch_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Switch_Type")]
        public byte SwitchType { get; set; }

        [Unique.Lib.NPoco.Column("Category")]
        [Unique.Utilities.DTO.Reflection.Column("Category")]
        public byte Category { get; set; }

        /// <summary>
        /// Both feature codes are strings and can be null.
        /// </summary>
        [Unique.Lib.NPoco.Column("Add_Feature_Code")]
        [Unique.Utilities.DTO.Reflection.Column("Add_Feature_Code")]
        public string AddFeatureCode { get; set; }

        [Unique.Lib.NPoco.Column("Delete_Feature_Code")]
        [Unique.Utilities.DTO.Reflection.Column("Delete_Feature_Code")]
        public string DeleteFeatureCode { get; set; }

        /// <summary>
        /// Nullable, so a row with no linked feature code gives null.
        /// </summary>
        [Unique.Lib.NPoco.Column("SwitchFeatureCodeGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchFeatureCodeGUID")]
        public Guid? SwitchFeatureCodeGUID { get; set; }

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
