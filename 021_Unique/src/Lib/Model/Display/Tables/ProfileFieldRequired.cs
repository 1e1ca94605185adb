/*
 * Maps a ProfileFieldRequired row that pairs a profile GUID with a table name, a field name and a
 * Required flag. Each setter reports its change through MarkColumnModified, using the same text as
 * the column name. The constructor issues a random GUID key because the key is not
 * auto-incremented.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ProfileFieldRequired")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileFieldRequired : CairsDBRecord<ProfileFieldRequired>
    {
        public ProfileFieldRequired()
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

        private string _TableName;
        [Column("TableName")]
        public string TableName
        {
            get { return _TableName; }
            set { _TableName = value; MarkColumnModified("TableName"); }
        }

        private string _FieldName;
        [Column("FieldName")]
        public string FieldName
        {
            get { return _FieldName; }
            // The column name appears twice, once in the Column attribute and once in the
            // MarkColumnModified call, so a rename must change both strings together.
            set { _FieldName = value; MarkColumnModified("FieldName"); }
        }

        private bool _Required;
        [Column("Required")]
        public bool Required
        {
            get { return _Required; }
            set { _Required = value; MarkColumnModified("Required"); }
        }

        private long _VersionStamp;
        /// <summary>
        /// This is mapped as a row-version column. Unlike every other setter in this class, its
        /// setter does not call MarkColumnModified, so assigning VersionStamp is not reported as a
        /// column change.
        /// </summary>
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }
    }
}
