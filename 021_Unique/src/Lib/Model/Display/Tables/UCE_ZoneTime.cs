/*
 * Holds one row of UCE_ZoneTimes, which ties a zone group GUID and a rate type GUID to a time
 * window given by Start_Time and End_Time and to seven weekday flags. The constructor sets only
 * the row key; both reference GUIDs start as Guid.Empty and every weekday flag starts false. Each
 * setter stores its value and then reports the column by name, so setting all seven days marks
 * seven columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_ZoneTimes")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_ZoneTime : CairsDBRecord<UCE_ZoneTime>
    {
        public UCE_ZoneTime()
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

        private System.Guid _ZoneGroupsGUID;
        [Column("ZoneGroupsGUID")]
        public System.Guid ZoneGroupsGUID
        {
            get { return _ZoneGroupsGUID; }
            set { _ZoneGroupsGUID = value; MarkColumnModified("ZoneGroupsGUID"); }
        }

        private System.Guid _RateTypesGUID;
        [Column("RateTypesGUID")]
        public System.Guid RateTypesGUID
        {
            get { return _RateTypesGUID; }
            set { _RateTypesGUID = value; MarkColumnModified("RateTypesGUID"); }
        }

        /// <summary>
        /// Start_Time and End_Time are full DateTime values, so each carries a date part as well as
        /// the clock time; this class stores both as given and does not compare them.
        /// </summary>
        private System.DateTime _Start_Time;
        [Column("Start_Time")]
        public System.DateTime Start_Time
        {
            get { return _Start_Time; }
            set { _Start_Time = value; MarkColumnModified("Start_Time"); }
        }

        private System.DateTime _End_Time;
        [Column("End_Time")]
        public System.DateTime End_Time
        {
            get { return _End_Time; }
            set { _End_Time = value; MarkColumnModified("End_Time"); }
        }

        /// <summary>
        /// The seven day flags are independent columns; a window that applies Monday to Friday
        /// needs five of them set true, with Saturday and Sunday left false.
        /// </summary>
        private bool _Monday;
        [Column("Monday")]
        public bool Monday
        {
            get { return _Monday; }
            set { _Monday = value; MarkColumnModified("Monday"); }
        }

        private bool _Tuesday;
        [Column("Tuesday")]
        public bool Tuesday
        {
            get { return _Tuesday; }
            set { _Tuesday = value; MarkColumnModified("Tuesday"); }
        }

        private bool _Wednesday;
        [Column("Wednesday")]
        public bool Wednesday
        {
            get { return _Wednesday; }
            set { _Wednesday = value; MarkColumnModified("Wednesday"); }
        }

        private bool _Thursday;
        [Column("Thursday")]
        public bool Thursday
        {
            get { return _Thursday; }
            set { _Thursday = value; MarkColumnModified("Thursday"); }
        }

        private bool _Friday;
        [Column("Friday")]
        public bool Friday
        {
            get { return _Friday; }
            set { _Friday = value; MarkColumnModified("Friday"); }
        }

        private bool _Saturday;
        [Column("Saturday")]
        public bool Saturday
        {
            get { return _Saturday; }
            set { _Saturday = value; MarkColumnModified("Saturday"); }
        }

        private bool _Sunday;
        [Column("Sunday")]
        public bool Sunday
        {
            get { return _Sunday; }
            set { _Sunday = value; MarkColumnModified("Sunday"); }
        }
    }
}
