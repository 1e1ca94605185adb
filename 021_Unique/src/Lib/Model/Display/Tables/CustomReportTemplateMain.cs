/*
 * Maps the header record of a custom report template: a generated key, name, description, a short
 * System_ID, a paging flag and an optional fill behavior code. Setters store the value and report
 * the column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With ExplicitColumns, only the Column-tagged members below are mapped.
    /// </summary>
    [Serializable]
    [TableName("CustomReportTemplateMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomReportTemplateMain : CairsDBRecord<CustomReportTemplateMain>
    {
        /// <summary>
        /// The key is assigned on construction because the database does not generate it.
        /// </summary>
        public CustomReportTemplateMain()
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

        private string _Report_Template_Name;
        [Column("Report_Template_Name")]
        public string Report_Template_Name
        {
            get { return _Report_Template_Name; }
            set { _Report_Template_Name = value; MarkColumnModified("Report_Template_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// A short that is not nullable, so it reads 0 until assigned.
        /// </summary>
        private short _System_ID;
        [Column("System_ID")]
        public short System_ID
        {
            get { return _System_ID; }
            set { _System_ID = value; MarkColumnModified("System_ID"); }
        }

        /// <summary>
        /// A non-nullable bool that is false on a new instance.
        /// </summary>
        private bool _Page_Report_When_Out_Of_Space;
        [Column("Page_Report_When_Out_Of_Space")]
        public bool Page_Report_When_Out_Of_Space
        {
            get { return _Page_Report_When_Out_Of_Space; }
            set { _Page_Report_When_Out_Of_Space = value; MarkColumnModified("Page_Report_When_Out_Of_Space"); }
        }

        /// <summary>
        /// A nullable byte code. Null is kept separate from 0, and the code is not interpreted
        /// here.
        /// </summary>
        private byte? _Top_Level_Data_Fill_Behavior;
        [Column("Top_Level_Data_Fill_Behavior")]
        public byte? Top_Level_Data_Fill_Behavior
        {
            get { return _Top_Level_Data_Fill_Behavior; }
            set { _Top_Level_Data_Fill_Behavior = value; MarkColumnModified("Top_Level_Data_Fill_Behavior"); }
        }
    }
}
