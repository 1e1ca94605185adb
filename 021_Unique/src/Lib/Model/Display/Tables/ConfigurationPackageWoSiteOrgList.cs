/*
 * Holds one row of ConfigurationPackageWoSiteOrgList, which carries the same package settings
 * columns as ConfigurationPackageListTotal without the two cost totals. It also carries the
 * category's display text beside the category key. Values arrive only through property setters,
 * and each setter stores its backing field before reporting the column name to MarkColumnModified.
 * Nothing here filters, derives or validates values, so any rule on type codes or flags is applied
 * outside this class.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfigurationPackageWoSiteOrgList")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackageWoSiteOrgList : CairsDBRecord<ConfigurationPackageWoSiteOrgList>
    {
        /// <summary>
        /// The category's text, carried beside PackageCategoryGUID; the two are separate columns
        /// and nothing here keeps them in step.
        /// </summary>
        private string _Configuration_Package_Category;
        [Column("Configuration_Package_Category")]
        public string Configuration_Package_Category
        {
            get { return _Configuration_Package_Category; }
            set { _Configuration_Package_Category = value; MarkColumnModified("Configuration_Package_Category"); }
        }

        /// <summary>
        /// Mapped as an ordinary column; the class declares no primary key and never creates a GUID
        /// itself.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name
        {
            get { return _Package_Name; }
            set { _Package_Name = value; MarkColumnModified("Package_Name"); }
        }

        /// <summary>
        /// Package_Type and Package_Action are byte codes limited to 0 through 255; the meaning of
        /// each value is not given in this class.
        /// </summary>
        private byte _Package_Type;
        [Column("Package_Type")]
        public byte Package_Type
        {
            get { return _Package_Type; }
            set { _Package_Type = value; MarkColumnModified("Package_Type"); }
        }

        private byte _Package_Action;
        [Column("Package_Action")]
        public byte Package_Action
        {
            get { return _Package_Action; }
            set { _Package_Action = value; MarkColumnModified("Package_Action"); }
        }

        /// <summary>
        /// Nullable, so a package without a category loads as null here, whereas WorkFlowGUID below
        /// is a plain Guid and cannot hold null.
        /// </summary>
        private System.Guid? _PackageCategoryGUID;
        [Column("PackageCategoryGUID")]
        public System.Guid? PackageCategoryGUID
        {
            get { return _PackageCategoryGUID; }
            set { _PackageCategoryGUID = value; MarkColumnModified("PackageCategoryGUID"); }
        }

        private System.Guid _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        private bool _Is_Private;
        [Column("Is_Private")]
        public bool Is_Private
        {
            get { return _Is_Private; }
            set { _Is_Private = value; MarkColumnModified("Is_Private"); }
        }

        /// <summary>
        /// Limit_By_Site and Limit_By_Organization are plain bools, so unlike the nullable keys
        /// they have no null state.
        /// </summary>
        private bool _Limit_By_Site;
        [Column("Limit_By_Site")]
        public bool Limit_By_Site
        {
            get { return _Limit_By_Site; }
            set { _Limit_By_Site = value; MarkColumnModified("Limit_By_Site"); }
        }

        private bool _Limit_By_Organization;
        [Column("Limit_By_Organization")]
        public bool Limit_By_Organization
        {
            get { return _Limit_By_Organization; }
            set { _Limit_By_Organization = value; MarkColumnModified("Limit_By_Organization"); }
        }

        /// <summary>
        /// A byte code rather than a flag, so it can take more states than the bools around it.
        /// </summary>
        private byte _Limit_By_Subscriber_Type;
        [Column("Limit_By_Subscriber_Type")]
        public byte Limit_By_Subscriber_Type
        {
            get { return _Limit_By_Subscriber_Type; }
            set { _Limit_By_Subscriber_Type = value; MarkColumnModified("Limit_By_Subscriber_Type"); }
        }

        private bool _Requires_Resource_Approval;
        [Column("Requires_Resource_Approval")]
        public bool Requires_Resource_Approval
        {
            get { return _Requires_Resource_Approval; }
            set { _Requires_Resource_Approval = value; MarkColumnModified("Requires_Resource_Approval"); }
        }

        private bool _Require_File_Attachment;
        [Column("Require_File_Attachment")]
        public bool Require_File_Attachment
        {
            get { return _Require_File_Attachment; }
            set { _Require_File_Attachment = value; MarkColumnModified("Require_File_Attachment"); }
        }

        /// <summary>
        /// Stored exactly as assigned, with no trimming or length check.
        /// </summary>
        private string _File_Attachment_Note;
        [Column("File_Attachment_Note")]
        public string File_Attachment_Note
        {
            get { return _File_Attachment_Note; }
            set { _File_Attachment_Note = value; MarkColumnModified("File_Attachment_Note"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Nullable int; rows with no sort order come back null and need explicit handling when
        /// sorting.
        /// </summary>
        private int? _SortOrder;
        [Column("SortOrder")]
        public int? SortOrder
        {
            get { return _SortOrder; }
            set { _SortOrder = value; MarkColumnModified("SortOrder"); }
        }
    }
}
