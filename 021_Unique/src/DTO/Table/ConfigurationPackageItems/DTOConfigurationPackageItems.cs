/*
 * Maps the ConfigurationPackageItems table, where each row ties a package to a main equipment or
 * service entry, with an optional item entry, quantity and sort position. SchemaDef holds the
 * names as constants for the DTOBasic attributes, and SchemaName returns them as strings,
 * optionally table-qualified. Compare decides whether two rows hold identical values in all six
 * fields. Query hands out a helper typed on DTOBasic and SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using static Unique.DTO.Table.ConfigurationPackageItems.SchemaDef;

namespace Unique.DTO.Table.ConfigurationPackageItems
{
    /// <summary>
    /// Must remain const so the attributes can use them; SchemaName repeats each literal and both
    /// must change together.
    /// </summary>
    public class SchemaDef 
    {
        public const string TableOrViewName = "ConfigurationPackageItems";
        public const string FdGUID = "GUID";
        public const string FdPackageGUID = "PackageGUID";
        public const string FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";
        public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";
        public const string FdQuantityNeeded = "Quantity_Needed";
        public const string FdSortPosition = "Sort_Position";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConfigurationPackageItems" ;
        }
        public string FnGUID(bool includeTableName = false)
        {
            var result = "GUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageItems." + result;
            }

            return result;
        }
        public string FnPackageGUID(bool includeTableName = false)
        {
            var result = "PackageGUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageItems." + result;
            }

            return result;
        }
        /// <summary>
        /// FnEquipmentServiceMainGUID(true) returns
        /// ConfigurationPackageItems.EquipmentServiceMainGUID and the default returns
        /// EquipmentServiceMainGUID.
        /// </summary>
        public string FnEquipmentServiceMainGUID(bool includeTableName = false)
        {
            var result = "EquipmentServiceMainGUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageItems." + result;
            }

            return result;
        }
        public string FnEquipmentServiceItemGUID(bool includeTableName = false)
        {
            var result = "EquipmentServiceItemGUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageItems." + result;
            }

            return result;
        }
        public string FnQuantityNeeded(bool includeTableName = false)
        {
            var result = "Quantity_Needed";
            if (includeTableName)
            {
                result = "ConfigurationPackageItems." + result;
            }

            return result;
        }
        public string FnSortPosition(bool includeTableName = false)
        {
            var result = "Sort_Position";
            if (includeTableName)
            {
                result = "ConfigurationPackageItems." + result;
            }

            return result;
        }
    }

    /// <summary>
    /// This is a Basic Class will all Basic column
    /// </summary>
    [Serializable]
    [TableOrView(TableOrViewName)]
    [TableName(TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(FdGUID)]
        [Unique.Lib.NPoco.Column(FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// PackageGUID and EquipmentServiceMainGUID are non-nullable, so an unset value is
        /// Guid.Empty rather than null; EquipmentServiceItemGUID below may be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdPackageGUID)]
        [Unique.Lib.NPoco.Column(FdPackageGUID)]
        public Guid PackageGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdEquipmentServiceMainGUID)]
        [Unique.Lib.NPoco.Column(FdEquipmentServiceMainGUID)]
        public Guid EquipmentServiceMainGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdEquipmentServiceItemGUID)]
        [Unique.Lib.NPoco.Column(FdEquipmentServiceItemGUID)]
        public Guid? EquipmentServiceItemGUID { get; set; }
        /// <summary>
        /// decimal? allows a missing quantity, distinct from 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdQuantityNeeded)]
        [Unique.Lib.NPoco.Column(FdQuantityNeeded)]
        public decimal? QuantityNeeded { get; set; }
        /// <summary>
        /// short? limits the stored position to the range -32768 to 32767, or null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdSortPosition)]
        [Unique.Lib.NPoco.Column(FdSortPosition)]
        public short? SortPosition { get; set; }

        /// <summary>
        /// Create a Copy of the Current Instance.
        /// Exluding any foregin reference
        /// </summary>
        public DTOBasic Copy()
        {
            // Shallow copy; every property is a value type, so the copy is fully independent.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Walks the six fields in declaration order and returns false at the first difference,
        /// true only if all match. Null arguments throw NullReferenceException.
        /// </summary>
        static public bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.PackageGUID != second.PackageGUID) return false;
			if (first.EquipmentServiceMainGUID != second.EquipmentServiceMainGUID) return false;
			if(first.EquipmentServiceItemGUID != second.EquipmentServiceItemGUID) return false;
			// Decimal equality compares numeric value, not scale, so 2.0 and 2.00 count as equal;
			// null equals only null.
			if(first.QuantityNeeded != second.QuantityNeeded) return false;
			if(first.SortPosition != second.SortPosition) return false;
			return true;
		}

    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
