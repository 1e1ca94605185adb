/*
 * Maps the StandardReportMain table, holding a required report type GUID, a name, a file name
 * prefix, a file type, body text and a description. StandardReportEmail and
 * StandardReportProcessMain each hold a StandardReportMainGUID column of the same Guid type. The
 * GUID key is declared without auto-increment and is generated by the constructor, and the setters
 * report each change by column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardReportMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardReportMain : CairsDBRecord<StandardReportMain>
    {
        /// <summary>
        /// Generates the key on construction through the setter, so a new definition has a
        /// non-empty GUID that is already marked modified.
        /// </summary>
        public StandardReportMain()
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
        /// This is non-nullable, so a new instance holds Guid.Empty here until a type is assigned.
        /// </summary>
        private System.Guid _StandardReportTypeGUID;
        [Column("StandardReportTypeGUID")]
        public System.Guid StandardReportTypeGUID
        {
            get { return _StandardReportTypeGUID; }
            set { _StandardReportTypeGUID = value; MarkColumnModified("StandardReportTypeGUID"); }
        }

        private string _Standard_Report_Name;
        [Column("Standard_Report_Name")]
        public string Standard_Report_Name
        {
            get { return _Standard_Report_Name; }
            set { _Standard_Report_Name = value; MarkColumnModified("Standard_Report_Name"); }
        }

        private string _File_Name_Prefix;
        [Column("File_Name_Prefix")]
        public string File_Name_Prefix
        {
            get { return _File_Name_Prefix; }
            set { _File_Name_Prefix = value; MarkColumnModified("File_Name_Prefix"); }
        }

        private string _ReportFileType;
        [Column("ReportFileType")]
        public string ReportFileType
        {
            get { return _ReportFileType; }
            set { _ReportFileType = value; MarkColumnModified("ReportFileType"); }
        }

        /// <summary>
        /// The body is stored as given, with no length or content check in this class.
        /// </summary>
        private string _Body;
        [Column("Body")]
        public string Body
        {
            get { return _Body; }
            set { _Body = value; MarkColumnModified("Body"); }
        }

        private string _Standard_Report_Description;
        [Column("Standard_Report_Description")]
        public string Standard_Report_Description
        {
            get { return _Standard_Report_Description; }
            set { _Standard_Report_Description = value; MarkColumnModified("Standard_Report_Description"); }
        }
    }
}
