/*
 * Maps a Profile_Main row that holds a profile's name, description, Limit_By_Ownership flag and
 * Disabled flag. Unlike the profile association classes, the primary key is the string
 * Profile_Name rather than GUID, and no constructor assigns either value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Profile_Main")]
    [PrimaryKey("Profile_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Profile_Main : CairsDBRecord<Profile_Main>
    {
        /// <summary>
        /// GUID is still mapped as a column, but here it is neither the key nor generated on
        /// construction.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Profile_Name;
        [Column("Profile_Name")]
        public string Profile_Name
        {
            get { return _Profile_Name; }
            set { _Profile_Name = value; MarkColumnModified("Profile_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private bool _Limit_By_Ownership;
        [Column("Limit_By_Ownership")]
        public bool Limit_By_Ownership
        {
            get { return _Limit_By_Ownership; }
            set { _Limit_By_Ownership = value; MarkColumnModified("Limit_By_Ownership"); }
        }

        private bool _Disabled;
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }
    }
}
