/*
 * Maps a UserReservedItems row that ties an ItemGUID and an AssignmentGUID to a UserGUID, with a
 * TableName string, an optional ButtonNumber and a DateTime. The constructor gives each new
 * instance a fresh GUID key, and every setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserReservedItems")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserReservedItem : CairsDBRecord<UserReservedItem>
    {
        public UserReservedItem()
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

        private System.Guid _AssignmentGUID;
        [Column("AssignmentGUID")]
        public System.Guid AssignmentGUID
        {
            get { return _AssignmentGUID; }
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        /// <summary>
        /// This TableName is an ordinary string column and is separate from the TableName attribute
        /// on the class.
        /// </summary>
        private string _TableName;
        [Column("TableName")]
        public string TableName
        {
            get { return _TableName; }
            set { _TableName = value; MarkColumnModified("TableName"); }
        }

        /// <summary>
        /// The number is nullable, so null marks a row with no button number, which is distinct
        /// from 0.
        /// </summary>
        private int? _ButtonNumber;
        [Column("ButtonNumber")]
        public int? ButtonNumber
        {
            get { return _ButtonNumber; }
            set { _ButtonNumber = value; MarkColumnModified("ButtonNumber"); }
        }

        private System.Guid _ItemGUID;
        [Column("ItemGUID")]
        public System.Guid ItemGUID
        {
            get { return _ItemGUID; }
            set { _ItemGUID = value; MarkColumnModified("ItemGUID"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// The value is not nullable and the constructor does not set it, so it reads as
        /// DateTime.MinValue until assigned.
        /// </summary>
        private System.DateTime _DateTime;
        [Column("DateTime")]
        public System.DateTime DateTime
        {
            get { return _DateTime; }
            set { _DateTime = value; MarkColumnModified("DateTime"); }
        }
    }
}
