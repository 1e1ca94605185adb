/*
 * Maps one stored report for a switch: its name, date, raw bytes and a separate size column. It is
 * keyed by a GUID created for each new instance.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name contains a space, unlike the class name. The attribute string, not the class
    /// name, decides which table is used.
    /// </summary>
    [Serializable]
    [TableName("Switch Reports")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchReport : CairsDBRecord<SwitchReport>
    {
        public SwitchReport()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Report_Name;
        [Column("Report_Name")]
        public string Report_Name
        {
            get { return _Report_Name; }
            set { _Report_Name = value; MarkColumnModified("Report_Name"); }
        }

        /// <summary>
        /// Report_Date is non-nullable, so an unset date remains DateTime.MinValue.
        /// </summary>
        private System.DateTime _Report_Date;
        [Column("Report_Date")]
        public System.DateTime Report_Date
        {
            get { return _Report_Date; }
            set { _Report_Date = value; MarkColumnModified("Report_Date"); }
        }

        /// <summary>
        /// The setter keeps the array reference it is given. Changing bytes inside that array later
        /// does not call MarkColumnModified.
        /// </summary>
        private byte[] _Report_Data;
        [Column("Report_Data")]
        public byte[] Report_Data
        {
            get { return _Report_Data; }
            set { _Report_Data = value; MarkColumnModified("Report_Data"); }
        }

        /// <summary>
        /// Report_Data_Size is stored independently of Report_Data, and neither setter derives one
        /// from the other. For example, assigning a 1024-byte array leaves this size null until it
        /// is set to 1024.
        /// </summary>
        private int? _Report_Data_Size;
        [Column("Report_Data_Size")]
        public int? Report_Data_Size
        {
            get { return _Report_Data_Size; }
            set { _Report_Data_Size = value; MarkColumnModified("Report_Data_Size"); }
        }
    }
}
