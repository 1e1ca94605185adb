/*
 * Holds one row of ConfigurationPackagesWithCategories: a package's key, category key, name,
 * action and type codes, private flag, an optional site key and the category's text. Setters store
 * the value and then pass the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfigurationPackagesWithCategories")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackagesWithCategory : CairsDBRecord<ConfigurationPackagesWithCategory>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, so a package with no category has null here, while
        /// Configuration_Package_Category holds its own separate value.
        /// </summary>
        private System.Guid? _PackageCategoryGUID;
        [Column("PackageCategoryGUID")]
        public System.Guid? PackageCategoryGUID
        {
            get { return _PackageCategoryGUID; }
            set { _PackageCategoryGUID = value; MarkColumnModified("PackageCategoryGUID"); }
        }

        /// <summary>
        /// A byte code from 0 to 255; the values are not defined in this class.
        /// </summary>
        private byte _Package_Action;
        [Column("Package_Action")]
        public byte Package_Action
        {
            get { return _Package_Action; }
            set { _Package_Action = value; MarkColumnModified("Package_Action"); }
        }

        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name
        {
            get { return _Package_Name; }
            set { _Package_Name = value; MarkColumnModified("Package_Name"); }
        }

        private byte _Package_Type;
        [Column("Package_Type")]
        public byte Package_Type
        {
            get { return _Package_Type; }
            set { _Package_Type = value; MarkColumnModified("Package_Type"); }
        }

        private bool _Is_Private;
        [Column("Is_Private")]
        public bool Is_Private
        {
            get { return _Is_Private; }
            set { _Is_Private = value; MarkColumnModified("Is_Private"); }
        }

        /// <summary>
        /// Nullable, so a row can come without any site; it is the only site key among the columns
        /// of this class.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// The category text kept beside the key; nothing here checks that it agrees with
        /// PackageCategoryGUID.
        /// </summary>
        private string _Configuration_Package_Category;
        [Column("Configuration_Package_Category")]
        public string Configuration_Package_Category
        {
            get { return _Configuration_Package_Category; }
            set { _Configuration_Package_Category = value; MarkColumnModified("Configuration_Package_Category"); }
        }
    }
}
