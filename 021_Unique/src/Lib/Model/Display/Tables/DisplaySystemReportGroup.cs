/*
 * Maps one row of DisplaySystemReportGroup, pairing a display key with a report name under a GUID
 * key that the constructor generates. Each setter stores its value and then names its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DisplaySystemReportGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DisplaySystemReportGroup : CairsDBRecord<DisplaySystemReportGroup>
    {
        public DisplaySystemReportGroup()
        {
            // Because the value passes through the setter, GUID is marked modified on each new
            // instance before any other property is set.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Display_Key;
        [Column("Display_Key")]
        public string Display_Key
        {
            get { return _Display_Key; }
            set { _Display_Key = value; MarkColumnModified("Display_Key"); }
        }

        private string _Report_Name;
        [Column("Report_Name")]
        public string Report_Name
        {
            get { return _Report_Name; }
            set { _Report_Name = value; MarkColumnModified("Report_Name"); }
        }
    }
}
