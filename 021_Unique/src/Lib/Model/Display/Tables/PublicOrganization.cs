/*
 * Maps a PublicOrganization row, which holds a GUID key and an organization name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PublicOrganization")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PublicOrganization : CairsDBRecord<PublicOrganization>
    {
        /// <summary>
        /// The database does not generate the key, so the constructor assigns a random GUID through
        /// the setter, which also reports it via MarkColumnModified.
        /// </summary>
        public PublicOrganization()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The name is a plain string, and this class applies no length or null check to it.
        /// </summary>
        private string _Public_Organization_Name;
        [Column("Public_Organization_Name")]
        public string Public_Organization_Name
        {
            get { return _Public_Organization_Name; }
            set { _Public_Organization_Name = value; MarkColumnModified("Public_Organization_Name"); }
        }
    }
}
