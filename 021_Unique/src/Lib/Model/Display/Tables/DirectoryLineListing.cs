/*
 * Maps a row of the DirectoryLineListings table; the table name is plural while the class name is
 * singular. Each row attaches a listing to a directory line with an optional subscriber, a job
 * description, a room and a byte Published value. Its GUID key is generated in the constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DirectoryLineListings")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DirectoryLineListing : CairsDBRecord<DirectoryLineListing>
    {
        public DirectoryLineListing()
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

        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        /// <summary>
        /// SubscriberGUID is nullable, so a listing may exist with no subscriber, while
        /// DirectoryLineGUID can't be null.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        /// <summary>
        /// Published is a byte, not a bool, so it can carry any value from 0 to 255, and this class
        /// checks none of them.
        /// </summary>
        private byte _Published;
        [Column("Published")]
        public byte Published
        {
            get { return _Published; }
            set { _Published = value; MarkColumnModified("Published"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }
    }
}
