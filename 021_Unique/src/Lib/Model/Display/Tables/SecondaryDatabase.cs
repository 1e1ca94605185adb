/*
 * Maps one row of SecondaryDatabase: a database name with an optional start and end date, a type
 * byte and a status byte, keyed by a GUID that the constructor creates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SecondaryDatabase")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SecondaryDatabase : CairsDBRecord<SecondaryDatabase>
    {
        /// <summary>
        /// The key is declared with AutoIncrement = false, so each new instance gets a fresh GUID
        /// here, set through the setter.
        /// </summary>
        public SecondaryDatabase()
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

        private string _DatabaseName;
        [Column("DatabaseName")]
        public string DatabaseName
        {
            get { return _DatabaseName; }
            set { _DatabaseName = value; MarkColumnModified("DatabaseName"); }
        }

        /// <summary>
        /// StartDate and EndDate are both nullable, and nothing here checks that one comes before
        /// the other.
        /// </summary>
        private System.DateTime? _StartDate;
        [Column("StartDate")]
        public System.DateTime? StartDate
        {
            get { return _StartDate; }
            set { _StartDate = value; MarkColumnModified("StartDate"); }
        }

        private System.DateTime? _EndDate;
        [Column("EndDate")]
        public System.DateTime? EndDate
        {
            get { return _EndDate; }
            set { _EndDate = value; MarkColumnModified("EndDate"); }
        }

        /// <summary>
        /// DbType and Status are bytes whose codes are not defined in this class.
        /// </summary>
        private byte _DbType;
        [Column("DbType")]
        public byte DbType
        {
            get { return _DbType; }
            set { _DbType = value; MarkColumnModified("DbType"); }
        }

        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }
    }
}
