/*
 * Maps one row of the ProfileDisplayGroup table to an object in which each property mirrors one
 * column, and each setter reports its change through MarkColumnModified from the CairsDBRecord
 * base. A new instance gets its own random GUID key. The key is declared as not auto-incremented,
 * so the database does not produce one.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ProfileDisplayGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileDisplayGroup : CairsDBRecord<ProfileDisplayGroup>
    {
        /// <summary>
        /// The GUID is assigned through the property rather than the field, so the fresh key is
        /// also reported as a modified column.
        /// </summary>
        public ProfileDisplayGroup()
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

        private string _DisplayKey;
        [Column("DisplayKey")]
        public string DisplayKey
        {
            get { return _DisplayKey; }
            set { _DisplayKey = value; MarkColumnModified("DisplayKey"); }
        }

        private bool _Use_Custom_Display;
        [Column("Use_Custom_Display")]
        public bool Use_Custom_Display
        {
            get { return _Use_Custom_Display; }
            set { _Use_Custom_Display = value; MarkColumnModified("Use_Custom_Display"); }
        }
    }
}
