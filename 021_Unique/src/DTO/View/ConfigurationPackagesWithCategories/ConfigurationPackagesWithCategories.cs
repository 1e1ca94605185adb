/*
 * Names and maps the ConfigurationPackagesWithCategories view. SchemaDef holds the column names as
 * constants. SchemaName returns them bare or qualified with the view name for use in query text.
 * DTOBasic receives rows through NPoco using the same names in its Column attributes. Keeping the
 * constants, methods and attributes in step lets query text and mapped properties refer to the
 * same columns.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.ConfigurationPackagesWithCategories
{
	/// <summary>
	/// The constants are listed in DTOBasic's property order. Because const values are copied into
	/// callers at compile time, dependent assemblies keep the old text until they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
        public const string TableOrViewName = "ConfigurationPackagesWithCategories";

        public const string FdGUID = "GUID";
        public const string FdPackageCategoryGUID = "PackageCategoryGUID";
        public const string FdPackageAction = "Package_Action";
        public const string FdPackageName = "Package_Name";
        public const string FdPackageType = "Package_Type";
        public const string FdIsPrivate = "Is_Private";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdConfigurationPackageCategory = "Configuration_Package_Category";
	}
    /// <summary>
    /// Each method returns its constant unchanged unless includeTableName is true, in which case
    /// "ConfigurationPackagesWithCategories." is prepended. The class has no state.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConfigurationPackagesWithCategories";
        }

        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "ConfigurationPackagesWithCategories.GUID";
        /// the qualified form tells this view's GUID apart from another source's GUID in the same
        /// query.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = "ConfigurationPackagesWithCategories." + fieldName;

            return fieldName;
        }

        public string FnPackageCategoryGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageCategoryGUID;
            if (includeTableName)
                fieldName = "ConfigurationPackagesWithCategories." + fieldName;

            return fieldName;
        }

        public string FnPackageAction(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageAction;
            if (includeTableName)
                fieldName = "ConfigurationPackagesWithCategories." + fieldName;

            return fieldName;
        }

        public string FnPackageName(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageName;
            if (includeTableName)
                fieldName = "ConfigurationPackagesWithCategories." + fieldName;

            return fieldName;
        }

        public string FnPackageType(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageType;
            if (includeTableName)
                fieldName = "ConfigurationPackagesWithCategories." + fieldName;

            return fieldName;
        }

        public string FnIsPrivate(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdIsPrivate;
            if (includeTableName)
                fieldName = "ConfigurationPackagesWithCategories." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// FnSiteGUID(true) yields "ConfigurationPackagesWithCategories.SiteGUID" with no quoting
        /// applied.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdSiteGUID;
            if (includeTableName)
                fieldName = "ConfigurationPackagesWithCategories." + fieldName;

            return fieldName;
        }

        public string FnConfigurationPackageCategory(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdConfigurationPackageCategory;
            if (includeTableName)
                fieldName = "ConfigurationPackagesWithCategories." + fieldName;

            return fieldName;
        }

    }

	/// <summary>
	/// ExplicitColumns restricts NPoco to properties that carry a Column attribute, so a property
	/// added without one is skipped when rows are read.
	/// </summary>
	[Serializable]
	[TableOrView("ConfigurationPackagesWithCategories")]
	[TableName("ConfigurationPackagesWithCategories")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// On each property, the NPoco Column and the reflection ColumnAttribute carry the same
		/// column name, and the two must stay identical.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		public Guid GUID { get; set; }

		/// <summary>
		/// PackageCategoryGUID and SiteGUID are nullable and read as null when the column is NULL;
		/// the GUID property is not nullable.
		/// </summary>
		[Unique.Lib.NPoco.Column("PackageCategoryGUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PackageCategoryGUID")]
		public Guid? PackageCategoryGUID { get; set; }

		/// <summary>
		/// Byte, like PackageType, so it holds values from 0 to 255.
		/// </summary>
		[Unique.Lib.NPoco.Column("Package_Action")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Action")]
		public Byte PackageAction { get; set; }

		[Unique.Lib.NPoco.Column("Package_Name")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Name")]
		public String PackageName { get; set; }

		[Unique.Lib.NPoco.Column("Package_Type")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Type")]
		public Byte PackageType { get; set; }

		[Unique.Lib.NPoco.Column("Is_Private")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Private")]
		public Boolean IsPrivate { get; set; }

		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		public Guid? SiteGUID { get; set; }

		[Unique.Lib.NPoco.Column("Configuration_Package_Category")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Configuration_Package_Category")]
		public String ConfigurationPackageCategory { get; set; }

		/// <summary>
		/// Makes a shallow copy by MemberwiseClone. All properties are immutable values or strings,
		/// so the copy can be edited without affecting the source row.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
	}
}
