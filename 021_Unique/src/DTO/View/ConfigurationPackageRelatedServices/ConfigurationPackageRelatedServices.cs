/*
 * Supplies the names of the SchemaPortalConfigurationPackageRelatedServices view and its columns
 * as strings for building query text. SchemaDef holds each column name once as a constant.
 * SchemaName wraps each constant in an instance method that returns it either bare or prefixed
 * with the view name and a dot. The classes share no state, so their methods can be called in any
 * order and one instance can be reused. No row type is declared for this view alongside these
 * names.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.ConfigurationPackageRelatedServices
{
	/// <summary>
	/// Const values are copied into calling code at compile time, so a changed name reaches other
	/// assemblies only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
        /// <summary>
        /// SchemaName.TableOrViewName() and every prefixing Fn method write this same text out as
        /// their own literals, so renaming the view means changing all of those copies together.
        /// </summary>
        public const string TableOrViewName = "SchemaPortalConfigurationPackageRelatedServices";

        /// <summary>
        /// Each Fd value is the column name exactly as it must appear in SQL, with its spelling,
        /// case and underscores.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdPackageGUID = "PackageGUID";
        public const string FdSortPosition = "Sort_Position";
        public const string FdPackageName = "Package_Name";
        public const string FdVendorName = "Vendor_Name";
        public const string FdEquipmentOrServiceType = "Equipment_Or_Service_Type";
        /// <summary>
        /// Spelled with a lower-case "or", unlike Equipment_Or_Service_Type, and kept exactly as
        /// written.
        /// </summary>
        public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";
        public const string FdPartName = "Part_Name";
        public const string FdRecurringCost = "Recurring_Cost";
        public const string FdESMisc1 = "ES_Misc_1";
        public const string FdESMisc2 = "ES_Misc_2";
        public const string FdESMisc3 = "ES_Misc_3";
        public const string FdESMisc4 = "ES_Misc_4";
        public const string FdESMisc5 = "ES_Misc_5";
	}
    /// <summary>
    /// Instance methods that return column names, either bare or qualified with
    /// "SchemaPortalConfigurationPackageRelatedServices.".
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the literal view name with no schema prefix and no quoting.
        /// </summary>
        public string TableOrViewName()
        {
            return "SchemaPortalConfigurationPackageRelatedServices";
        }

        /// <summary>
        /// Every Fn method has this shape: it starts from its SchemaDef constant and prepends the
        /// view name only when includeTableName is true. For example, FnGUID() gives "GUID" and
        /// FnGUID(true) gives "SchemaPortalConfigurationPackageRelatedServices.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdGUID;
            // Only a true argument changes the result; the default false returns the constant
            // unchanged.
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// FnPackageGUID() gives "PackageGUID" and FnPackageGUID(true) gives
        /// "SchemaPortalConfigurationPackageRelatedServices.PackageGUID". Nothing is quoted or escaped.
        /// </summary>
        public string FnPackageGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageGUID;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// FnSortPosition(true) yields
        /// "SchemaPortalConfigurationPackageRelatedServices.Sort_Position", and FnSortPosition()
        /// yields "Sort_Position".
        /// </summary>
        public string FnSortPosition(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdSortPosition;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        public string FnPackageName(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageName;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        public string FnVendorName(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdVendorName;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        public string FnEquipmentOrServiceType(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdEquipmentOrServiceType;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// Returns "Equipment_or_Service_Name" with its lower-case "or", so it is not
        /// interchangeable with the text from FnEquipmentOrServiceType.
        /// </summary>
        public string FnEquipmentorServiceName(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdEquipmentorServiceName;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        public string FnPartName(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPartName;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        public string FnRecurringCost(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdRecurringCost;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// The five ES_Misc methods differ only in the trailing digit of the constant they read.
        /// For example, FnESMisc3(true) gives
        /// "SchemaPortalConfigurationPackageRelatedServices.ES_Misc_3".
        /// </summary>
        public string FnESMisc1(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdESMisc1;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        public string FnESMisc2(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdESMisc2;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        public string FnESMisc3(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdESMisc3;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        public string FnESMisc4(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdESMisc4;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// This is the last name method; a new column needs both a new Fd constant and a matching
        /// Fn method built the same way.
        /// </summary>
        public string FnESMisc5(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdESMisc5;
            if (includeTableName)
                fieldName = "SchemaPortalConfigurationPackageRelatedServices." + fieldName;

            return fieldName;
        }

    }
}
