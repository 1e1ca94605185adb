/*
 * Maps a row of the BuildingSiteView table to an object whose four columns pair a building name
 * with a site name and that site's GUID. Each setter stores the value in its private field and
 * then passes the column's name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BuildingSiteView")]
    [ExplicitColumns]
    [DisplayModel]
    public class BuildingSiteView : CairsDBRecord<BuildingSiteView>
    {
        /// <summary>
        /// Both GUID fields are non-nullable, so an instance that was never assigned one holds
        /// Guid.Empty rather than null.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}
