/*
 * Maps a SwitchPortCaptureDetail row. It names a port and card, with an assigned directory number
 * and a start option, and ties them to a SwitchPortCaptureMainGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key is Port_Name together with SwitchPortCaptureMainGUID. So for any one
    /// SwitchPortCaptureMainGUID there is at most one row per port name, and both values must be
    /// set on the object.
    /// </summary>
    [Serializable]
    [TableName("SwitchPortCaptureDetail")]
    [PrimaryKey("Port_Name,SwitchPortCaptureMainGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchPortCaptureDetail : CairsDBRecord<SwitchPortCaptureDetail>
    {
        /// <summary>
        /// GUID is a mapped column outside the declared key. The class gives it no value of its
        /// own, so it stays Guid.Empty unless assigned.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchPortCaptureMainGUID;
        [Column("SwitchPortCaptureMainGUID")]
        public System.Guid SwitchPortCaptureMainGUID
        {
            get { return _SwitchPortCaptureMainGUID; }
            set { _SwitchPortCaptureMainGUID = value; MarkColumnModified("SwitchPortCaptureMainGUID"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private string _Card_Name;
        [Column("Card_Name")]
        public string Card_Name
        {
            get { return _Card_Name; }
            set { _Card_Name = value; MarkColumnModified("Card_Name"); }
        }

        /// <summary>
        /// Directory number, card and start option are free strings. No format or length is checked
        /// here.
        /// </summary>
        private string _Assigned_Directory_Number;
        [Column("Assigned_Directory_Number")]
        public string Assigned_Directory_Number
        {
            get { return _Assigned_Directory_Number; }
            set { _Assigned_Directory_Number = value; MarkColumnModified("Assigned_Directory_Number"); }
        }

        private string _Start_Option;
        [Column("Start_Option")]
        public string Start_Option
        {
            get { return _Start_Option; }
            set { _Start_Option = value; MarkColumnModified("Start_Option"); }
        }
    }
}
