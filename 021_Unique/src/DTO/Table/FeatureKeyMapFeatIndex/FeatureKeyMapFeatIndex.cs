/*
 * Maps one row of the FeatureKeyMapFeatIndex table to a plain object, and exposes the table and
 * column names both as constants and as methods. SchemaDef holds the names as compile-time
 * constants. SchemaName returns the same names on request, with an optional table prefix. DTOBasic
 * carries one row's values through attributes read by both the NPoco mapper and the DTOReflection
 * layer. The three types share no state, and each writes out the column names separately, so a
 * renamed column must be changed in all three places.
 */
namespace Unique.DTO.Table.FeatureKeyMapFeatIndex
{
    #region Includes
		using System;
        using Unique.CoreBase.Root.DAOCore.DAODataCommand;
        using Unique.CoreBase.DTO;
		using DTOReflection = Unique.Utilities.DTO.Reflection;
        using Unique.Lib.NPoco;
    #endregion
    #region SQL statements
    #endregion
    /// <summary>
    /// Constants that can be used in attributes and switch labels. Each value must stay equal to
    /// the matching literal in SchemaName and to the Column attribute on DTOBasic.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "FeatureKeyMapFeatIndex";
        public const string FdGUID = "GUID";
        public const string FdFkmGUID = "FkmGUID";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonType = "Button_Type";
        public const string FdFeatureGUID = "FeatureGUID";
        public const string FdActivator = "Activator";
        public const string FdIndicator = "Indicator";
        public const string FdGroupNumber = "Group_Number";
        public const string FdIgnoreOnInstall = "Ignore_On_Install";
        public const string FdAddonNumber = "Addon_Number";
    }

    public class SchemaName 
    {
        public string TableOrViewName()
        {
            return "FeatureKeyMapFeatIndex";
        }
        /// <summary>
        /// Returns the bare column name, or, with includeTableName true, the table-qualified form:
        /// FnGUID(true) gives FeatureKeyMapFeatIndex.GUID. The other Fn methods follow the same
        /// pattern with their own column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"GUID"}" : "GUID";
        }
        public string FnFkmGUID(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"FkmGUID"}" : "FkmGUID";
        }
        public string FnButtonNumber(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Button_Number"}" : "Button_Number";
        }
        public string FnButtonType(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Button_Type"}" : "Button_Type";
        }
        public string FnFeatureGUID(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"FeatureGUID"}" : "FeatureGUID";
        }
        public string FnActivator(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Activator"}" : "Activator";
        }
        public string FnIndicator(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Indicator"}" : "Indicator";
        }
        public string FnGroupNumber(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Group_Number"}" : "Group_Number";
        }
        public string FnIgnoreOnInstall(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Ignore_On_Install"}" : "Ignore_On_Install";
        }
        public string FnAddonNumber(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Addon_Number"}" : "Addon_Number";
        }
    }
    /// <summary>
    /// nameof on the enclosing namespace yields its last segment, FeatureKeyMapFeatIndex, so the
    /// table name follows the namespace name. With ExplicitColumns, only properties that carry a
    /// Column attribute are mapped.
    /// </summary>
    [Serializable]
    [DTOReflection.TableOrView(nameof(FeatureKeyMapFeatIndex))]
    [TableName(nameof(FeatureKeyMapFeatIndex))]
    [PrimaryKey(nameof(GUID))]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Controls
            #region dgView Controls
            #endregion
        #endregion
        #region Primary Columns
        #endregion
        #region Foreign Columns
        #endregion
        #region DataBinding Columns
            #region dgView Links
            #endregion
        #endregion
        #region Custom Variables

        #endregion
        #region Database Fields
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(nameof(GUID))]
        [Column(nameof(GUID))]
        public Guid GUID {get; set; }
        [DTOReflection.Column(nameof(FkmGUID))]
        [Column(nameof(FkmGUID))]
        public Guid FkmGUID {get; set; }
        /// <summary>
        /// The property name drops the underscore, so the database column name is given as a
        /// literal in both attributes instead of through nameof.
        /// </summary>
        [DTOReflection.Column("Button_Number")]
        [Column("Button_Number")]
        public short ButtonNumber {get; set; }
        [DTOReflection.Column("Button_Type")]
        [Column("Button_Type")]
        public byte ButtonType {get; set; }
        [DTOReflection.Column(nameof(FeatureGUID))]
        [Column(nameof(FeatureGUID))]
        public Guid FeatureGUID {get; set; }
        /// <summary>
        /// Nullable so that it can hold a database NULL as well as true or false. Indicator,
        /// GroupNumber and AddonNumber are nullable in the same way, while IgnoreOnInstall,
        /// ButtonNumber and ButtonType are not.
        /// </summary>
        [DTOReflection.Column(nameof(Activator))]
        [Column(nameof(Activator))]
        public bool? Activator {get; set; }
        [DTOReflection.Column(nameof(Indicator))]
        [Column(nameof(Indicator))]
        public bool? Indicator {get; set; }
        [DTOReflection.Column("Group_Number")]
        [Column("Group_Number")]
        public byte? GroupNumber {get; set; }
        [DTOReflection.Column("Ignore_On_Install")]
        [Column("Ignore_On_Install")]
        public bool IgnoreOnInstall {get; set; }
        [DTOReflection.Column("Addon_Number")]
        [Column("Addon_Number")]
        public byte? AddonNumber {get; set; }
        #endregion
        #region Copy From Table
        /// <summary>
        /// MemberwiseClone makes a shallow copy, but every member here is a value type, so the copy
        /// shares nothing with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }
}
