/*
 * Maps the same BusinessHours table and the same four columns as BusinessHour, with setters that
 * also call MarkColumnModified. This class has no constructor, so GUID stays Guid.Empty until a
 * caller assigns it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The business hours of each weekday (BusinessHours, the table of DTO.Table.BusinessHours):
    /// Day is the weekday's name, OpenTime and CloseTime HHMM integers.
    /// </summary>
    [Serializable]
    [TableName("BusinessHours")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BusinessHours : CairsDBRecord<BusinessHours>
    {
        /// <summary>
        /// Neither this class nor, with AutoIncrement off, the database generates this key. Loading
        /// a row fills it through the setter, and code that builds a new record must set it itself.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Day;
        [Column("Day")]
        public string Day
        {
            get { return _Day; }
            set { _Day = value; MarkColumnModified("Day"); }
        }

        private short _OpenTime;
        [Column("OpenTime")]
        public short OpenTime
        {
            get { return _OpenTime; }
            set { _OpenTime = value; MarkColumnModified("OpenTime"); }
        }

        private short _CloseTime;
        [Column("CloseTime")]
        public short CloseTime
        {
            get { return _CloseTime; }
            set { _CloseTime = value; MarkColumnModified("CloseTime"); }
        }
    }
}
