using System;
using System.Data.SqlTypes;
using System.Resources;

using Unique.Utilities.DTO;
using System.Data.SqlClient;


using NPoco = Unique.Lib.NPoco;

using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Meta;
using System.Web;

using Unique;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;

using Unique.Utilities.Security;







namespace Unique.DTO.Table.ConfigurationPackage
{
    /// <summary>
    /// Schema details for ConfigurationPackage
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The table or view name of ConfigurationPackage in the schema.
        /// </summary>
        public const string TableOrViewName = @"ConfigurationPackage";

        /// <summary>
        /// Field GUID of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdGUID = @"GUID";

        /// <summary>
        /// Field Package_Name of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdPackageName = @"Package_Name";

        /// <summary>
        /// Field Package_Type of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdPackageType = @"Package_Type";

        /// <summary>
        /// Field Package_Action of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdPackageAction = @"Package_Action";

        /// <summary>
        /// Field PackageCategoryGUID of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdPackageCategoryGUID = @"PackageCategoryGUID";

        /// <summary>
        /// Field WorkFlowGUID of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdWorkFlowGUID = @"WorkFlowGUID";

        /// <summary>
        /// Field Is_Private of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdIsPrivate = @"Is_Private";

        /// <summary>
        /// Field Limit_By_Site of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdLimitBySite = @"Limit_By_Site";

        /// <summary>
        /// Field Limit_By_Organization of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdLimitByOrganization = @"Limit_By_Organization";

        /// <summary>
        /// Field Limit_By_Subscriber_Type of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdLimitBySubscriberType = @"Limit_By_Subscriber_Type";

        /// <summary>
        /// Field Requires_Resource_Approval of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdRequiresResourceApproval = @"Requires_Resource_Approval";

        /// <summary>
        /// Field Require_File_Attachment of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdRequireFileAttachment = @"Require_File_Attachment";

        /// <summary>
        /// Field File_Attachment_Note of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdFileAttachmentNote = @"File_Attachment_Note";

        /// <summary>
        /// Field Description of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdDescription = @"Description";

        /// <summary>
        /// Field SortOrder of ConfigurationPackage in the schema.
        /// </summary>
        public const string FdSortOrder = @"SortOrder";

    }   // class SchemaDef






    /// <summary>
    /// Schema name for ConfigurationPackage
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Table or view name of ConfigurationPackage
        /// </summary>
        /// <returns>table or view Name</returns>
        public string TableOrViewName()
        {
            // Returns "ConfigurationPackage". This table name is a prefix of
            // "ConfigurationPackageFields", but qualified names still differ:
            // "ConfigurationPackage.GUID" against "ConfigurationPackageFields.GUID". The SchemaDef
            // values are const, so other assemblies see a change only after a rebuild.
            string result = SchemaDef.TableOrViewName;
            return result;
        }

        /// <summary>
        /// GUID field name. Set includeTableName to true to include the table name, so ConfigurationPackage, GUID.  Look at SchemaDef.FdGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just GUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID() gives "GUID" and FnGUID(true) gives "ConfigurationPackage.GUID". The bare
            // form is ambiguous in a join with ConfigurationPackageFields.
            string result = SchemaDef.FdGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Package_Name field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Package_Name.  Look at SchemaDef.FdPackageName.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Package_Name</param>
        /// <returns>full field name for selecting.</returns>
        public string FnPackageName(bool includeTableName = false)
        {
            // FnPackageName(true) gives "ConfigurationPackage.Package_Name". The property
            // PackageName has no underscore, so SQL must use this value.
            string result = SchemaDef.FdPackageName;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Package_Type field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Package_Type.  Look at SchemaDef.FdPackageType.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Package_Type</param>
        /// <returns>full field name for selecting.</returns>
        public string FnPackageType(bool includeTableName = false)
        {
            string result = SchemaDef.FdPackageType;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Package_Action field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Package_Action.  Look at SchemaDef.FdPackageAction.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Package_Action</param>
        /// <returns>full field name for selecting.</returns>
        public string FnPackageAction(bool includeTableName = false)
        {
            string result = SchemaDef.FdPackageAction;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// PackageCategoryGUID field name. Set includeTableName to true to include the table name, so ConfigurationPackage, PackageCategoryGUID.  Look at SchemaDef.FdPackageCategoryGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just PackageCategoryGUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnPackageCategoryGUID(bool includeTableName = false)
        {
            // PackageCategoryGUID is nullable in DTOBasic, while WorkFlowGUID is not. A condition
            // on this column may meet NULL.
            string result = SchemaDef.FdPackageCategoryGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// WorkFlowGUID field name. Set includeTableName to true to include the table name, so ConfigurationPackage, WorkFlowGUID.  Look at SchemaDef.FdWorkFlowGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just WorkFlowGUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdWorkFlowGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Is_Private field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Is_Private.  Look at SchemaDef.FdIsPrivate.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Is_Private</param>
        /// <returns>full field name for selecting.</returns>
        public string FnIsPrivate(bool includeTableName = false)
        {
            string result = SchemaDef.FdIsPrivate;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Limit_By_Site field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Limit_By_Site.  Look at SchemaDef.FdLimitBySite.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Limit_By_Site</param>
        /// <returns>full field name for selecting.</returns>
        public string FnLimitBySite(bool includeTableName = false)
        {
            // Limit_By_Site and Limit_By_Organization map to bool. Limit_By_Subscriber_Type maps
            // to byte, so a filter on it must use a number.
            string result = SchemaDef.FdLimitBySite;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Limit_By_Organization field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Limit_By_Organization.  Look at SchemaDef.FdLimitByOrganization.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Limit_By_Organization</param>
        /// <returns>full field name for selecting.</returns>
        public string FnLimitByOrganization(bool includeTableName = false)
        {
            string result = SchemaDef.FdLimitByOrganization;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Limit_By_Subscriber_Type field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Limit_By_Subscriber_Type.  Look at SchemaDef.FdLimitBySubscriberType.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Limit_By_Subscriber_Type</param>
        /// <returns>full field name for selecting.</returns>
        public string FnLimitBySubscriberType(bool includeTableName = false)
        {
            string result = SchemaDef.FdLimitBySubscriberType;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Requires_Resource_Approval field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Requires_Resource_Approval.  Look at SchemaDef.FdRequiresResourceApproval.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Requires_Resource_Approval</param>
        /// <returns>full field name for selecting.</returns>
        public string FnRequiresResourceApproval(bool includeTableName = false)
        {
            // Requires_Resource_Approval has "Requires", while Require_File_Attachment below has
            // "Require". Column names must be copied exactly from SchemaDef, not retyped.
            string result = SchemaDef.FdRequiresResourceApproval;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Require_File_Attachment field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Require_File_Attachment.  Look at SchemaDef.FdRequireFileAttachment.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Require_File_Attachment</param>
        /// <returns>full field name for selecting.</returns>
        public string FnRequireFileAttachment(bool includeTableName = false)
        {
            string result = SchemaDef.FdRequireFileAttachment;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// File_Attachment_Note field name. Set includeTableName to true to include the table name, so ConfigurationPackage, File_Attachment_Note.  Look at SchemaDef.FdFileAttachmentNote.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just File_Attachment_Note</param>
        /// <returns>full field name for selecting.</returns>
        public string FnFileAttachmentNote(bool includeTableName = false)
        {
            string result = SchemaDef.FdFileAttachmentNote;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Description field name. Set includeTableName to true to include the table name, so ConfigurationPackage, Description.  Look at SchemaDef.FdDescription.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Description</param>
        /// <returns>full field name for selecting.</returns>
        public string FnDescription(bool includeTableName = false)
        {
            string result = SchemaDef.FdDescription;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// SortOrder field name. Set includeTableName to true to include the table name, so ConfigurationPackage, SortOrder.  Look at SchemaDef.FdSortOrder.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just SortOrder</param>
        /// <returns>full field name for selecting.</returns>
        public string FnSortOrder(bool includeTableName = false)
        {
            // SortOrder has no underscore, so the bare column equals the property name.
            // FnSortOrder(true) gives "ConfigurationPackage.SortOrder". The fields table uses
            // Sort_Position instead.
            string result = SchemaDef.FdSortOrder;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }

    }   // class SchemaName


    /// <summary>
    /// DTO class for database table ConfigurationPackage.
    /// 
    /// ConfigurationPackage
    /// 
    /// </summary>
    [Serializable()]
    [TableOrView("ConfigurationPackage")]
    [NPoco.TableName("ConfigurationPackage")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Field GUID PrimaryKey
        /// </summary>
        [PrimaryKey()]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID
        {
            // Only properties with NPoco.Column are mapped, because of NPoco.ExplicitColumns.
            // Column and NPoco.Column must carry the same name. The class-level
            // NPoco.PrimaryKey("GUID") and [PrimaryKey] here name the same key and must change
            // together.
            get;
            set;
        }


        /// <summary>
        /// Field Package_Name 
        /// </summary>
        [Column("Package_Name")]
        [NPoco.Column("Package_Name")]
        public string PackageName
        {
            get;
            set;
        }


        /// <summary>
        /// Field Package_Type 
        /// </summary>
        [Column("Package_Type")]
        [NPoco.Column("Package_Type")]
        public byte PackageType
        {
            // PackageType and PackageAction are bytes from 0 to 255. IsMatch compares them as
            // numbers.
            get;
            set;
        }


        /// <summary>
        /// Field Package_Action 
        /// </summary>
        [Column("Package_Action")]
        [NPoco.Column("Package_Action")]
        public byte PackageAction
        {
            get;
            set;
        }


        /// <summary>
        /// Field PackageCategoryGUID 
        /// </summary>
        [Column("PackageCategoryGUID")]
        [NPoco.Column("PackageCategoryGUID")]
        public Guid? PackageCategoryGUID
        {
            get;
            set;
        }


        /// <summary>
        /// Field WorkFlowGUID 
        /// </summary>
        [Column("WorkFlowGUID")]
        [NPoco.Column("WorkFlowGUID")]
        public Guid WorkFlowGUID
        {
            // WorkFlowGUID is a plain Guid and cannot hold null, unlike PackageCategoryGUID above.
            get;
            set;
        }


        /// <summary>
        /// Field Is_Private 
        /// </summary>
        [Column("Is_Private")]
        [NPoco.Column("Is_Private")]
        public bool IsPrivate
        {
            get;
            set;
        }


        /// <summary>
        /// Field Limit_By_Site 
        /// </summary>
        [Column("Limit_By_Site")]
        [NPoco.Column("Limit_By_Site")]
        public bool LimitBySite
        {
            get;
            set;
        }


        /// <summary>
        /// Field Limit_By_Organization 
        /// </summary>
        [Column("Limit_By_Organization")]
        [NPoco.Column("Limit_By_Organization")]
        public bool LimitByOrganization
        {
            get;
            set;
        }


        /// <summary>
        /// Field Limit_By_Subscriber_Type 
        /// </summary>
        [Column("Limit_By_Subscriber_Type")]
        [NPoco.Column("Limit_By_Subscriber_Type")]
        public byte LimitBySubscriberType
        {
            // This is a byte among the bool Limit_By flags, so it can hold more than two values.
            // IsMatch treats any two different numbers as a mismatch.
            get;
            set;
        }


        /// <summary>
        /// Field Requires_Resource_Approval 
        /// </summary>
        [Column("Requires_Resource_Approval")]
        [NPoco.Column("Requires_Resource_Approval")]
        public bool RequiresResourceApproval
        {
            get;
            set;
        }


        /// <summary>
        /// Field Require_File_Attachment 
        /// </summary>
        [Column("Require_File_Attachment")]
        [NPoco.Column("Require_File_Attachment")]
        public bool RequireFileAttachment
        {
            get;
            set;
        }


        /// <summary>
        /// Field File_Attachment_Note 
        /// </summary>
        [Column("File_Attachment_Note")]
        [NPoco.Column("File_Attachment_Note")]
        public string FileAttachmentNote
        {
            get;
            set;
        }


        /// <summary>
        /// Field Description 
        /// </summary>
        [Column("Description")]
        [NPoco.Column("Description")]
        public string Description
        {
            get;
            set;
        }


        /// <summary>
        /// Field SortOrder 
        /// </summary>
        [Column("SortOrder")]
        [NPoco.Column("SortOrder")]
        public int? SortOrder
        {
            // SortOrder is int?, wider than the short? Sort_Position of the fields table. Because
            // it is already int?, IsMatch compares it without a cast.
            get;
            set;
        }



        /// <summary>
        /// Create a copy of this basic object.
        /// </summary>
        /// <returns>a shallow copy.</returns>
        public DTOBasic Copy()
        {
            // Every property is a value type, a nullable value type or a string. The shallow copy
            // therefore shares nothing that can change in place.
            DTOBasic result = (DTOBasic) this.MemberwiseClone();

            return result;
        }

    }   // class DTOBasic


    /// <summary>
    /// Compare methods for class DTOBasic.
    /// 
    /// ConfigurationPackage
    /// 
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Perform a value compare on two DTOBasic instances.
        /// </summary>
        /// <param name="first">is the original or the value to compare equal to second.</param>
        /// <param name="second">is the subsequent or the second value to compare equal to first.</param>
        /// <returns>true when first is equal to second or false if not matching.</returns>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Both arguments must be non-null, or this access throws NullReferenceException. All
            // fifteen properties are compared. A column added to DTOBasic without a line here is
            // not compared.
            if (first.GUID != second.GUID) return false;
            // String != is ordinal and case-sensitive. Null and "" are different values.
            if (first.PackageName != second.PackageName) return false;
            if (first.PackageType != second.PackageType) return false;
            if (first.PackageAction != second.PackageAction) return false;
            if (first.PackageCategoryGUID != second.PackageCategoryGUID) return false;
            if (first.WorkFlowGUID != second.WorkFlowGUID) return false;
            // The bool flags compare directly. Any single flag that differs makes the records
            // unequal.
            if (first.IsPrivate != second.IsPrivate) return false;
            if (first.LimitBySite != second.LimitBySite) return false;
            if (first.LimitByOrganization != second.LimitByOrganization) return false;
            if (first.LimitBySubscriberType != second.LimitBySubscriberType) return false;
            if (first.RequiresResourceApproval != second.RequiresResourceApproval) return false;
            if (first.RequireFileAttachment != second.RequireFileAttachment) return false;
            if (first.FileAttachmentNote != second.FileAttachmentNote) return false;
            if (first.Description != second.Description) return false;
            if (first.SortOrder != second.SortOrder) return false;

            return true;
        }

    }   // class Compare


    /// <summary>
    /// Query for class DTOBasic.
    /// 
    /// ConfigurationPackage
    /// 
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// The helper that does the heavy lifting for this instance type.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // A new helper is built on every call. Nothing is cached between calls.
            InstanceTableQuery<DTOBasic, SchemaName> result = new InstanceTableQuery<DTOBasic, SchemaName>();

            return result;
        }


    }   // Query

}   // namespace
