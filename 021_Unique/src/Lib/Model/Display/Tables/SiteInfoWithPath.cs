/*
 * Maps rows of SiteInfoWithPath, each giving a site's GUID, name, path string, level, code and
 * optional parent GUID. No PrimaryKey attribute is declared, and each setter reports its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SiteInfoWithPath")]
    [ExplicitColumns]
    [DisplayModel]
    public class SiteInfoWithPath : CairsDBRecord<SiteInfoWithPath>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This column is named Site_Name, whereas Site maps a column called Site. Both the
        /// attribute and the setter use Site_Name.
        /// </summary>
        private string _Site_Name;
        [Column("Site_Name")]
        public string Site_Name
        {
            get { return _Site_Name; }
            set { _Site_Name = value; MarkColumnModified("Site_Name"); }
        }

        /// <summary>
        /// The path is a ready-made string; nothing here builds it from ParentGUID.
        /// </summary>
        private string _Site_Path;
        [Column("Site_Path")]
        public string Site_Path
        {
            get { return _Site_Path; }
            set { _Site_Path = value; MarkColumnModified("Site_Path"); }
        }

        private byte _Site_Level;
        [Column("Site_Level")]
        public byte Site_Level
        {
            get { return _Site_Level; }
            set { _Site_Level = value; MarkColumnModified("Site_Level"); }
        }

        private string _Site_Code;
        [Column("Site_Code")]
        public string Site_Code
        {
            get { return _Site_Code; }
            set { _Site_Code = value; MarkColumnModified("Site_Code"); }
        }

        /// <summary>
        /// Nullable, matching ParentGUID in Site.
        /// </summary>
        private System.Guid? _ParentGUID;
        [Column("ParentGUID")]
        public System.Guid? ParentGUID
        {
            get { return _ParentGUID; }
            set { _ParentGUID = value; MarkColumnModified("ParentGUID"); }
        }
    }
}
