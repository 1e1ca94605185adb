/*
 * Describes one row of the SwitchSyncKeyFeatureList view. SchemaDef keeps the view and column
 * names, and SchemaName returns them bare or qualified with the view name. DTOBasic maps each
 * column to a typed property through two column attributes that share one constant, and Query
 * closes CommonQuery over DTOBasic. Several columns are nullable in the DTO, so callers must treat
 * a missing value as distinct from false or zero.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.SwitchSyncKeyFeatureList
{
    /// <summary>
    /// All are const so the DTOBasic attributes can use them as arguments.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSyncKeyFeatureList";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdFKMName = "FKMName";
        public const string FdButtonNumber = "ButtonNumber";
        /// <summary>
        /// Button_Type keeps its underscore as a column name while the property is ButtonType; only
        /// the constant, not the property name, fixes which column is read.
        /// </summary>
        public const string FdButtonType = "Button_Type";
        public const string FdFeatureName = "Feature_Name";
        public const string FdManufacturerFeatureName = "Manufacturer_Feature_Name";
        public const string FdActivator = "Activator";
        public const string FdIndicator = "Indicator";
        public const string FdGroupNumber = "GroupNumber";
    }

    /// <summary>
    /// Each Fn method returns its column name, and with includeTableName true prefixes the view
    /// name and a dot. For example, FnFeatureName(true) gives
    /// SwitchSyncKeyFeatureList.Feature_Name.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdGUID;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            var name = SchemaDef.FdSwitchGUID;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnFKMName(bool includeTableName = false)
        {
            var name = SchemaDef.FdFKMName;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnButtonNumber(bool includeTableName = false)
        {
            var name = SchemaDef.FdButtonNumber;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnButtonType(bool includeTableName = false)
        {
            var name = SchemaDef.FdButtonType;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnFeatureName(bool includeTableName = false)
        {
            var name = SchemaDef.FdFeatureName;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnManufacturerFeatureName(bool includeTableName = false)
        {
            var name = SchemaDef.FdManufacturerFeatureName;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnActivator(bool includeTableName = false)
        {
            var name = SchemaDef.FdActivator;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnIndicator(bool includeTableName = false)
        {
            var name = SchemaDef.FdIndicator;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }

        public string FnGroupNumber(bool includeTableName = false)
        {
            var name = SchemaDef.FdGroupNumber;
            if (includeTableName) name = TableOrViewName() + '.' + name;
            return name;
        }
    }

    /// <summary>
    /// The literal in TableOrView and the constant in TableName name the same view and must be
    /// changed together.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSyncKeyFeatureList")]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Nullable, so a row may have no switch; filters and lookups on this value must allow for
        /// null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFKMName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFKMName)]
        public string FKMName { get; set; }

        /// <summary>
        /// ButtonNumber is a short, holding -32768 to 32767, while ButtonType below is a byte
        /// holding 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdButtonNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]
        public short ButtonNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdButtonType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdButtonType)]
        public byte ButtonType { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFeatureName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFeatureName)]
        public string FeatureName { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdManufacturerFeatureName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdManufacturerFeatureName)]
        public string ManufacturerFeatureName { get; set; }

        /// <summary>
        /// Activator and Indicator are bool?, so each has three states: true, false, and null for
        /// no value. Test HasValue or compare with true, since casting a null bool? to bool throws
        /// InvalidOperationException.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdActivator)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdActivator)]
        public bool? Activator { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdIndicator)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdIndicator)]
        public bool? Indicator { get; set; }

        /// <summary>
        /// GroupNumber is byte?, so it holds 0 to 255 or null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGroupNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGroupNumber)]
        public byte? GroupNumber { get; set; }

        /// <summary>
        /// MemberwiseClone gives a shallow copy. Every member is a value type, a nullable value
        /// type or an immutable string, so edits to the copy leave the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Empty subclass that fixes CommonQuery's type argument to this view's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
