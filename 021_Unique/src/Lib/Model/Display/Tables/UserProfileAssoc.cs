/*
 * Maps a UserProfileAssoc row that pairs a ProfileGUID with a UserGUID and adds an integer
 * PrecedenceLevel. The row sits under a GUID key that the constructor sets to a new Guid. Every
 * setter stores the value and calls MarkColumnModified with the matching column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserProfileAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserProfileAssoc : CairsDBRecord<UserProfileAssoc>
    {
        public UserProfileAssoc()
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

        private System.Guid _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// PrecedenceLevel reads 0 until it is assigned, and this class applies no range check or
        /// ordering to it.
        /// </summary>
        private int _PrecedenceLevel;
        [Column("PrecedenceLevel")]
        public int PrecedenceLevel
        {
            get { return _PrecedenceLevel; }
            set { _PrecedenceLevel = value; MarkColumnModified("PrecedenceLevel"); }
        }
    }
}
