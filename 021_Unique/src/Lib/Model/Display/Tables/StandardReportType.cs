/*
 * Maps the StandardReportType table, which holds a GUID key plus the type's text. Each setter
 * marks its column modified, and the constructor creates a fresh key for each new object.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardReportType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardReportType : CairsDBRecord<StandardReportType>
    {
        public StandardReportType()
        {
            // The key is set through the property, so it counts as a changed column from the
            // start.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Standard_Report_Type;
        [Column("Standard_Report_Type")]
        public string Standard_Report_Type
        {
            get { return _Standard_Report_Type; }
            set { _Standard_Report_Type = value; MarkColumnModified("Standard_Report_Type"); }
        }
    }
}
