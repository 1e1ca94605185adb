/*
 * Maps a row of CommandingOfficer: a GUID key created by the constructor, two strings, and an
 * optional AddressGUID. Each setter stores its value and then passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CommandingOfficer")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CommandingOfficer : CairsDBRecord<CommandingOfficer>
    {
        public CommandingOfficer()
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

        private string _Commanding_Officer;
        [Column("Commanding_Officer")]
        public string Commanding_Officer
        {
            get { return _Commanding_Officer; }
            set { _Commanding_Officer = value; MarkColumnModified("Commanding_Officer"); }
        }

        /// <summary>
        /// The column is spelled EMail_Address here and Email_Address in ComponentSubscriberView,
        /// so each class must keep its own table's spelling. The text is not validated.
        /// </summary>
        private string _EMail_Address;
        [Column("EMail_Address")]
        public string EMail_Address
        {
            get { return _EMail_Address; }
            set { _EMail_Address = value; MarkColumnModified("EMail_Address"); }
        }

        /// <summary>
        /// AddressGUID is nullable, so a row can exist with no address link; null is stored as
        /// given.
        /// </summary>
        private System.Guid? _AddressGUID;
        [Column("AddressGUID")]
        public System.Guid? AddressGUID
        {
            get { return _AddressGUID; }
            set { _AddressGUID = value; MarkColumnModified("AddressGUID"); }
        }
    }
}
