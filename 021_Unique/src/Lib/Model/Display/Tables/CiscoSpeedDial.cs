/*
 * Maps a row of CiscoSpeedDial, keyed by a GUID created in the constructor and tied to a row by
 * the non-nullable StandardButtonGUID. It carries the dial number, two label strings, an optional
 * SwitchIndex and an Unassigned flag. Each setter stores its value and then passes its column name
 * to the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoSpeedDial")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoSpeedDial : CairsDBRecord<CiscoSpeedDial>
    {
        public CiscoSpeedDial()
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

        /// <summary>
        /// StandardButtonGUID is spelled with "GUID" here, while the association table spells its
        /// column StandardButtonGuid. Each class must keep the spelling that matches its own table.
        /// </summary>
        private System.Guid _StandardButtonGUID;
        [Column("StandardButtonGUID")]
        public System.Guid StandardButtonGUID
        {
            get { return _StandardButtonGUID; }
            set { _StandardButtonGUID = value; MarkColumnModified("StandardButtonGUID"); }
        }

        /// <summary>
        /// Speed_Dial_Number is a string, so leading zeros and symbols survive unchanged; no
        /// numeric parsing happens in this class.
        /// </summary>
        private string _Speed_Dial_Number;
        [Column("Speed_Dial_Number")]
        public string Speed_Dial_Number
        {
            get { return _Speed_Dial_Number; }
            set { _Speed_Dial_Number = value; MarkColumnModified("Speed_Dial_Number"); }
        }

        /// <summary>
        /// Label and ASCII_Label are two independent columns. Setting one never sets or marks the
        /// other, so code that wants them to agree must assign both.
        /// </summary>
        private string _Label;
        [Column("Label")]
        public string Label
        {
            get { return _Label; }
            set { _Label = value; MarkColumnModified("Label"); }
        }

        private string _ASCII_Label;
        [Column("ASCII_Label")]
        public string ASCII_Label
        {
            get { return _ASCII_Label; }
            set { _ASCII_Label = value; MarkColumnModified("ASCII_Label"); }
        }

        /// <summary>
        /// SwitchIndex is byte? and so holds only null or 0–255. An unchecked cast from an int such
        /// as 300 would store 300 mod 256 = 44.
        /// </summary>
        private byte? _SwitchIndex;
        [Column("SwitchIndex")]
        public byte? SwitchIndex
        {
            get { return _SwitchIndex; }
            set { _SwitchIndex = value; MarkColumnModified("SwitchIndex"); }
        }

        /// <summary>
        /// Unassigned is a plain bool, so it has no null state; it reads false until it is set.
        /// </summary>
        private bool _Unassigned;
        [Column("Unassigned")]
        public bool Unassigned
        {
            get { return _Unassigned; }
            set { _Unassigned = value; MarkColumnModified("Unassigned"); }
        }
    }
}
