/*
 * Maps the TDMToVoipProjectLogItems table, keyed on GUID, to a session Guid, four strings, four
 * bool flags and a double. The constructor generates the key through the GUID setter, so that
 * column is marked modified immediately. Each setter stores its value and then calls
 * MarkColumnModified with the name in its Column attribute, without comparing against the old
 * value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipProjectLogItems")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipProjectLogItem : CairsDBRecord<TDMToVoipProjectLogItem>
    {
        public TDMToVoipProjectLogItem()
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

        private System.Guid _SessionGuid;
        /// <summary>
        /// SessionGuid is a plain Guid column. Nothing here links it to a
        /// TDMToVoipProjectLogSession object.
        /// </summary>
        [Column("SessionGuid")]
        public System.Guid SessionGuid
        {
            get { return _SessionGuid; }
            set { _SessionGuid = value; MarkColumnModified("SessionGuid"); }
        }

        private string _Conversion_Status;
        /// <summary>
        /// Here Conversion_Status is a string, while TDMToVoipProjectItem stores a column of the
        /// same name as a byte. Copying between them needs an explicit conversion, for example
        /// calling ToString() on the byte.
        /// </summary>
        [Column("Conversion_Status")]
        public string Conversion_Status
        {
            get { return _Conversion_Status; }
            set { _Conversion_Status = value; MarkColumnModified("Conversion_Status"); }
        }

        private string _Old_Number;
        /// <summary>
        /// The old and new numbers are both free text with no format check, and either may be null.
        /// </summary>
        [Column("Old_Number")]
        public string Old_Number
        {
            get { return _Old_Number; }
            set { _Old_Number = value; MarkColumnModified("Old_Number"); }
        }

        private string _New_Number;
        [Column("New_Number")]
        public string New_Number
        {
            get { return _New_Number; }
            set { _New_Number = value; MarkColumnModified("New_Number"); }
        }

        private bool _Convert_To_Existing_VoIP_Number;
        [Column("Convert_To_Existing_VoIP_Number")]
        public bool Convert_To_Existing_VoIP_Number
        {
            get { return _Convert_To_Existing_VoIP_Number; }
            set { _Convert_To_Existing_VoIP_Number = value; MarkColumnModified("Convert_To_Existing_VoIP_Number"); }
        }

        private bool _Copy_Facilities;
        [Column("Copy_Facilities")]
        public bool Copy_Facilities
        {
            get { return _Copy_Facilities; }
            set { _Copy_Facilities = value; MarkColumnModified("Copy_Facilities"); }
        }

        private bool _Copy_Accounting;
        [Column("Copy_Accounting")]
        public bool Copy_Accounting
        {
            get { return _Copy_Accounting; }
            set { _Copy_Accounting = value; MarkColumnModified("Copy_Accounting"); }
        }

        private bool _Move_Equipment;
        [Column("Move_Equipment")]
        public bool Move_Equipment
        {
            get { return _Move_Equipment; }
            set { _Move_Equipment = value; MarkColumnModified("Move_Equipment"); }
        }

        private double _Conversion_Time;
        /// <summary>
        /// This is a non-nullable double, so a missing time cannot be told apart from 0.
        /// Session_Duration_in_Seconds in TDMToVoipProjectLogSession is nullable instead.
        /// </summary>
        [Column("Conversion_Time")]
        public double Conversion_Time
        {
            get { return _Conversion_Time; }
            set { _Conversion_Time = value; MarkColumnModified("Conversion_Time"); }
        }

        private string _Conversion_Notes;
        [Column("Conversion_Notes")]
        public string Conversion_Notes
        {
            get { return _Conversion_Notes; }
            set { _Conversion_Notes = value; MarkColumnModified("Conversion_Notes"); }
        }
    }
}
