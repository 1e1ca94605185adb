/*
 * Describes the ConfigurationPackageWoSiteOrgList view for the data layer at three levels.
 * SchemaDef keeps each column name once as a constant. SchemaName returns those names, bare or
 * prefixed with the view name, for use in query text. DTOBasic is the row object whose properties
 * NPoco fills from the columns named in their attributes. The constants, the Fn methods and the
 * property attributes all use the same column text, so adding a column means adding all three.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.ConfigurationPackageWoSiteOrgList
{
	/// <summary>
	/// Const values are copied into callers at compile time, so a changed name takes effect in
	/// other assemblies only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
        public const string TableOrViewName = "ConfigurationPackageWoSiteOrgList";

        /// <summary>
        /// The constants follow the property order of DTOBasic and match the text of its Column
        /// attributes exactly.
        /// </summary>
        public const string FdConfigurationPackageCategory = "Configuration_Package_Category";
        public const string FdGUID = "GUID";
        public const string FdPackageName = "Package_Name";
        public const string FdPackageType = "Package_Type";
        public const string FdPackageAction = "Package_Action";
        public const string FdPackageCategoryGUID = "PackageCategoryGUID";
        public const string FdWorkFlowGUID = "WorkFlowGUID";
        public const string FdIsPrivate = "Is_Private";
        public const string FdLimitBySite = "Limit_By_Site";
        public const string FdLimitByOrganization = "Limit_By_Organization";
        public const string FdLimitBySubscriberType = "Limit_By_Subscriber_Type";
        public const string FdRequiresResourceApproval = "Requires_Resource_Approval";
        public const string FdRequireFileAttachment = "Require_File_Attachment";
        public const string FdFileAttachmentNote = "File_Attachment_Note";
        public const string FdDescription = "Description";
        public const string FdSortOrder = "SortOrder";
	}
    /// <summary>
    /// Has no fields, so one instance can serve any number of calls from any code. The prefix in
    /// each method is a literal string rather than a read of SchemaDef.TableOrViewName.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the view name exactly, without schema, brackets or quotes.
        /// </summary>
        public string TableOrViewName()
        {
            return "ConfigurationPackageWoSiteOrgList";
        }

        /// <summary>
        /// With includeTableName false this returns "Configuration_Package_Category"; with true it
        /// returns "ConfigurationPackageWoSiteOrgList.Configuration_Package_Category". Every Fn
        /// method below works the same way on its own constant.
        /// </summary>
        public string FnConfigurationPackageCategory(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdConfigurationPackageCategory;
            // Only a true argument changes the result, and no quoting or escaping is added in
            // either case.
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnPackageName(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageName;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnPackageType(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageType;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnPackageAction(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageAction;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnPackageCategoryGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdPackageCategoryGUID;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnWorkFlowGUID(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdWorkFlowGUID;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnIsPrivate(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdIsPrivate;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnLimitBySite(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdLimitBySite;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnLimitByOrganization(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdLimitByOrganization;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// FnLimitBySubscriberType(true) gives
        /// "ConfigurationPackageWoSiteOrgList.Limit_By_Subscriber_Type".
        /// </summary>
        public string FnLimitBySubscriberType(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdLimitBySubscriberType;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnRequiresResourceApproval(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdRequiresResourceApproval;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnRequireFileAttachment(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdRequireFileAttachment;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnFileAttachmentNote(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdFileAttachmentNote;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        public string FnDescription(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdDescription;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

        /// <summary>
        /// FnSortOrder(true) gives "ConfigurationPackageWoSiteOrgList.SortOrder"; this is the only
        /// column name here written without an underscore between its words.
        /// </summary>
        public string FnSortOrder(bool includeTableName = false)
        {

            string fieldName = SchemaDef.FdSortOrder;
            if (includeTableName)
                fieldName = "ConfigurationPackageWoSiteOrgList." + fieldName;

            return fieldName;
        }

    }

	/// <summary>
	/// Serializable allows instances to pass through .NET serialization. TableName names the source
	/// for NPoco, and TableOrView gives the same name to the reflection helpers. ExplicitColumns
	/// limits NPoco's mapping to properties that carry a Column attribute, so a property without
	/// one is ignored when rows are read.
	/// </summary>
	[Serializable]
	[TableOrView("ConfigurationPackageWoSiteOrgList")]
	[TableName("ConfigurationPackageWoSiteOrgList")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// Every property carries two column attributes with identical text: NPoco's Column drives
		/// row mapping and the Utilities ColumnAttribute serves reflection. A rename has to change
		/// both.
		/// </summary>
		[Unique.Lib.NPoco.Column("Configuration_Package_Category")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Configuration_Package_Category")]
		public String ConfigurationPackageCategory { get; set; }

		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column("Package_Name")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Name")]
		public String PackageName { get; set; }

		/// <summary>
		/// Byte, so it holds values from 0 to 255 rather than text. PackageAction below uses the
		/// same type.
		/// </summary>
		[Unique.Lib.NPoco.Column("Package_Type")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Type")]
		public Byte PackageType { get; set; }

		[Unique.Lib.NPoco.Column("Package_Action")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Package_Action")]
		public Byte PackageAction { get; set; }

		/// <summary>
		/// Nullable, so a NULL in this column comes back as null rather than Guid.Empty.
		/// </summary>
		[Unique.Lib.NPoco.Column("PackageCategoryGUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PackageCategoryGUID")]
		public Guid? PackageCategoryGUID { get; set; }

		/// <summary>
		/// Declared non-nullable, unlike PackageCategoryGUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("WorkFlowGUID")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("WorkFlowGUID")]
		public Guid WorkFlowGUID { get; set; }

		[Unique.Lib.NPoco.Column("Is_Private")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Private")]
		public Boolean IsPrivate { get; set; }

		[Unique.Lib.NPoco.Column("Limit_By_Site")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Limit_By_Site")]
		public Boolean LimitBySite { get; set; }

		[Unique.Lib.NPoco.Column("Limit_By_Organization")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Limit_By_Organization")]
		public Boolean LimitByOrganization { get; set; }

		/// <summary>
		/// Byte rather than Boolean, unlike Limit_By_Site and Limit_By_Organization, so it carries
		/// a value from 0 to 255 instead of a flag.
		/// </summary>
		[Unique.Lib.NPoco.Column("Limit_By_Subscriber_Type")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Limit_By_Subscriber_Type")]
		public Byte LimitBySubscriberType { get; set; }

		[Unique.Lib.NPoco.Column("Requires_Resource_Approval")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Requires_Resource_Approval")]
		public Boolean RequiresResourceApproval { get; set; }

		[Unique.Lib.NPoco.Column("Require_File_Attachment")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Require_File_Attachment")]
		public Boolean RequireFileAttachment { get; set; }

		[Unique.Lib.NPoco.Column("File_Attachment_Note")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("File_Attachment_Note")]
		public String FileAttachmentNote { get; set; }

		[Unique.Lib.NPoco.Column("Description")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Description")]
		public String Description { get; set; }

		/// <summary>
		/// Int32?, so a NULL sort position reads as null rather than 0.
		/// </summary>
		[Unique.Lib.NPoco.Column("SortOrder")]
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SortOrder")]
		public Int32? SortOrder { get; set; }

		/// <summary>
		/// Makes a shallow copy by MemberwiseClone. Every property is a string, Guid, Byte,
		/// Boolean, Int32 or a nullable of these, all immutable, so editing the copy never changes
		/// the original.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
	}
}
