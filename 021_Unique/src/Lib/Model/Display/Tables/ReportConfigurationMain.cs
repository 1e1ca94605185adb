/*
 * Maps ReportConfigurationMain rows: a report name, two byte settings and a Generate_For_Portal
 * flag, keyed by a GUID that the constructor creates because the key is not generated by the
 * database. Each setter keeps the field and the modified mark in step by calling
 * MarkColumnModified with the same name as its Column attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ReportConfigurationMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ReportConfigurationMain : CairsDBRecord<ReportConfigurationMain>
    {
        public ReportConfigurationMain()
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

        private string _Report_Name;
        [Column("Report_Name")]
        public string Report_Name
        {
            get { return _Report_Name; }
            set { _Report_Name = value; MarkColumnModified("Report_Name"); }
        }

        /// <summary>
        /// System_Category and Report_Separation_Option are bytes, so each holds 0 to 255, and both
        /// start at 0 on a new instance.
        /// </summary>
        private byte _System_Category;
        [Column("System_Category")]
        public byte System_Category
        {
            get { return _System_Category; }
            set { _System_Category = value; MarkColumnModified("System_Category"); }
        }

        private byte _Report_Separation_Option;
        [Column("Report_Separation_Option")]
        public byte Report_Separation_Option
        {
            get { return _Report_Separation_Option; }
            set { _Report_Separation_Option = value; MarkColumnModified("Report_Separation_Option"); }
        }

        /// <summary>
        /// Starts as false on a new instance.
        /// </summary>
        private bool _Generate_For_Portal;
        [Column("Generate_For_Portal")]
        public bool Generate_For_Portal
        {
            get { return _Generate_For_Portal; }
            set { _Generate_For_Portal = value; MarkColumnModified("Generate_For_Portal"); }
        }
    }
}
