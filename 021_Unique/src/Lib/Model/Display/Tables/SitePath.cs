/*
 * Maps rows of SitePath, each holding a site name and its path string against an optional GUID. No
 * PrimaryKey attribute is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SitePath")]
    [ExplicitColumns]
    [DisplayModel]
    public class SitePath : CairsDBRecord<SitePath>
    {
        /// <summary>
        /// This GUID is nullable here, unlike the key GUID in Site, so a row may carry no GUID at
        /// all.
        /// </summary>
        private System.Guid? _GUID;
        [Column("GUID")]
        public System.Guid? GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Site_Path;
        [Column("Site_Path")]
        public string Site_Path
        {
            get { return _Site_Path; }
            set { _Site_Path = value; MarkColumnModified("Site_Path"); }
        }
    }
}
