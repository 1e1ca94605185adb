/*
 * Maps a PhoneBookModifyRequest row: a request tied to one SetMainGUID that carries organization,
 * number, site, building, room and job description values. Each setter stores its value and
 * reports its column to MarkColumnModified, and the constructor generates the primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PhoneBookModifyRequest")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PhoneBookModifyRequest : CairsDBRecord<PhoneBookModifyRequest>
    {
        public PhoneBookModifyRequest()
        {
            // Gives each request a fresh key, needed because AutoIncrement is off; a loaded row
            // overwrites it.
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
        /// SetMainGUID is the one required link, since it isn't nullable; OrganizationGUID,
        /// SiteGUID and BuildingGUID may each be null.
        /// </summary>
        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Primary_Number and Directory_Number are separate strings, and neither is checked against
        /// the other here.
        /// </summary>
        private string _Primary_Number;
        [Column("Primary_Number")]
        public string Primary_Number
        {
            get { return _Primary_Number; }
            set { _Primary_Number = value; MarkColumnModified("Primary_Number"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        /// <summary>
        /// Job_Description is its own column, distinct from PhoneBookListing's Job_Title; nothing
        /// in this class copies values between them.
        /// </summary>
        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }
    }
}
