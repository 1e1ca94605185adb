/*
 * Maps one row of the ApplicationEventLog table, keyed on a GUID generated in the constructor. It
 * carries an application name, a timestamp, message and description text, a location identifier,
 * extra information, error detail and a byte level. Every setter writes its backing field and then
 * reports the column name to MarkColumnModified. No setter reads or adjusts another column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ApplicationEventLog")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ApplicationEventLog : CairsDBRecord<ApplicationEventLog>
    {
        public ApplicationEventLog()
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

        private string _Application_Name;
        [Column("Application_Name")]
        public string Application_Name
        {
            get { return _Application_Name; }
            set { _Application_Name = value; MarkColumnModified("Application_Name"); }
        }

        /// <summary>
        /// The setter stores the DateTime exactly as given, including its Kind (local, UTC or
        /// unspecified), and performs no conversion.
        /// </summary>
        private System.DateTime _Log_Date_and_Time;
        [Column("Log_Date_and_Time")]
        public System.DateTime Log_Date_and_Time
        {
            get { return _Log_Date_and_Time; }
            set { _Log_Date_and_Time = value; MarkColumnModified("Log_Date_and_Time"); }
        }

        private string _Message;
        [Column("Message")]
        public string Message
        {
            get { return _Message; }
            set { _Message = value; MarkColumnModified("Message"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Location_Identifier;
        [Column("Location_Identifier")]
        public string Location_Identifier
        {
            get { return _Location_Identifier; }
            set { _Location_Identifier = value; MarkColumnModified("Location_Identifier"); }
        }

        /// <summary>
        /// Additional_Information and Error_Detail are ordinary string columns. Null or very long
        /// text is kept as assigned, because the setters do no trimming or length checks.
        /// </summary>
        private string _Additional_Information;
        [Column("Additional_Information")]
        public string Additional_Information
        {
            get { return _Additional_Information; }
            set { _Additional_Information = value; MarkColumnModified("Additional_Information"); }
        }

        private string _Error_Detail;
        [Column("Error_Detail")]
        public string Error_Detail
        {
            get { return _Error_Detail; }
            set { _Error_Detail = value; MarkColumnModified("Error_Detail"); }
        }

        /// <summary>
        /// Log_Level is a byte, so only 0 to 255 fit. A wider integer must be cast by the caller,
        /// and an unchecked cast of 300 wraps to 44.
        /// </summary>
        private byte _Log_Level;
        [Column("Log_Level")]
        public byte Log_Level
        {
            get { return _Log_Level; }
            set { _Log_Level = value; MarkColumnModified("Log_Level"); }
        }
    }
}
