/*
 * Maps rows of the As5300PhoneBookLookup table. Each row carries a GUID; optional site,
 * organization and building keys; a directory number; personnel and room text; a Publishing byte;
 * and five Set_Misc strings. There is no PrimaryKey attribute and no constructor, so GUID is not
 * generated and keeps its default until the mapper or a caller assigns it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("As5300PhoneBookLookup")]
    [ExplicitColumns]
    [DisplayModel]
    public class As5300PhoneBookLookup : CairsDBRecord<As5300PhoneBookLookup>
    {
        /// <summary>
        /// This is a non-nullable Guid that nothing here creates, so code that builds an instance
        /// by hand must assign GUID itself.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SiteGUID, OrganizationGUID and BuildingGUID are Guid?, so a missing reference is null
        /// rather than a default Guid value.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Directory_Number is a string, so leading zeros and punctuation are kept exactly as
        /// assigned, with no normalisation in the setter.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Personnel;
        [Column("Personnel")]
        public string Personnel
        {
            get { return _Personnel; }
            set { _Personnel = value; MarkColumnModified("Personnel"); }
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
        /// Publishing is a non-nullable byte (0 to 255), and this class defines no named values for
        /// it.
        /// </summary>
        private byte _Publishing;
        [Column("Publishing")]
        public byte Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }

        /// <summary>
        /// The five Set_Misc columns are independent strings, each with its own backing field and
        /// MarkColumnModified call. Adding a sixth needs all three pieces with a matching name.
        /// </summary>
        private string _Set_Misc_1;
        [Column("Set_Misc_1")]
        public string Set_Misc_1
        {
            get { return _Set_Misc_1; }
            set { _Set_Misc_1 = value; MarkColumnModified("Set_Misc_1"); }
        }

        private string _Set_Misc_2;
        [Column("Set_Misc_2")]
        public string Set_Misc_2
        {
            get { return _Set_Misc_2; }
            set { _Set_Misc_2 = value; MarkColumnModified("Set_Misc_2"); }
        }

        private string _Set_Misc_3;
        [Column("Set_Misc_3")]
        public string Set_Misc_3
        {
            get { return _Set_Misc_3; }
            set { _Set_Misc_3 = value; MarkColumnModified("Set_Misc_3"); }
        }

        private string _Set_Misc_4;
        [Column("Set_Misc_4")]
        public string Set_Misc_4
        {
            get { return _Set_Misc_4; }
            set { _Set_Misc_4 = value; MarkColumnModified("Set_Misc_4"); }
        }

        private string _Set_Misc_5;
        [Column("Set_Misc_5")]
        public string Set_Misc_5
        {
            get { return _Set_Misc_5; }
            set { _Set_Misc_5 = value; MarkColumnModified("Set_Misc_5"); }
        }
    }
}
