/*
 * Maps one row of the Interface911 table, even though the class is called Template911: a template
 * name, format codes, an output path and file name, an extension length, a last date and time,
 * sender details, a counter and a set of option flags. The constructor issues a new GUID key, and
 * every setter stores its value and then calls MarkColumnModified with the column name. Nullable
 * types mark columns where a missing value is distinct from zero or false, while Run_On_Schedule
 * and the byte columns Format_911 and Extension_Length always hold a value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The TableName attribute, not the class name, chooses the table, so renaming the class leaves
    /// the mapping on Interface911.
    /// </summary>
    [Serializable]
    [TableName("Interface911")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Template911 : CairsDBRecord<Template911>
    {
        public Template911()
        {
            // Created here because the key is declared with AutoIncrement = false; going through
            // the property also marks GUID as modified on every new instance.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Template_Name;
        [Column("Template_Name")]
        public string Template_Name
        {
            get { return _Template_Name; }
            set { _Template_Name = value; MarkColumnModified("Template_Name"); }
        }

        /// <summary>
        /// Format_911 is a non-nullable byte, 0 to 255, and reads 0 on a new instance until
        /// assigned.
        /// </summary>
        private byte _Format_911;
        [Column("Format_911")]
        public byte Format_911
        {
            get { return _Format_911; }
            set { _Format_911 = value; MarkColumnModified("Format_911"); }
        }

        private string _Path;
        [Column("Path")]
        public string Path
        {
            get { return _Path; }
            set { _Path = value; MarkColumnModified("Path"); }
        }

        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }

        /// <summary>
        /// Extension_Length is also a byte, so a length above 255 cannot be stored.
        /// </summary>
        private byte _Extension_Length;
        [Column("Extension_Length")]
        public byte Extension_Length
        {
            get { return _Extension_Length; }
            set { _Extension_Length = value; MarkColumnModified("Extension_Length"); }
        }

        /// <summary>
        /// Last_Date_Time is nullable, so a row with no recorded time reads null rather than
        /// DateTime.MinValue.
        /// </summary>
        private System.DateTime? _Last_Date_Time;
        [Column("Last_Date_Time")]
        public System.DateTime? Last_Date_Time
        {
            get { return _Last_Date_Time; }
            set { _Last_Date_Time = value; MarkColumnModified("Last_Date_Time"); }
        }

        /// <summary>
        /// NENA_Format, Initialize_or_Change and Input_Data_Source are nullable bytes, where null
        /// means no value and is distinct from 0.
        /// </summary>
        private byte? _NENA_Format;
        [Column("NENA_Format")]
        public byte? NENA_Format
        {
            get { return _NENA_Format; }
            set { _NENA_Format = value; MarkColumnModified("NENA_Format"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private byte? _Initialize_or_Change;
        [Column("Initialize_or_Change")]
        public byte? Initialize_or_Change
        {
            get { return _Initialize_or_Change; }
            set { _Initialize_or_Change = value; MarkColumnModified("Initialize_or_Change"); }
        }

        private string _Company_Name;
        [Column("Company_Name")]
        public string Company_Name
        {
            get { return _Company_Name; }
            set { _Company_Name = value; MarkColumnModified("Company_Name"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        /// <summary>
        /// Extract_Date is stored as a string, not a DateTime, so no parsing or date check happens
        /// when it is set.
        /// </summary>
        private string _Extract_Date;
        [Column("Extract_Date")]
        public string Extract_Date
        {
            get { return _Extract_Date; }
            set { _Extract_Date = value; MarkColumnModified("Extract_Date"); }
        }

        private string _Country_ID;
        [Column("Country_ID")]
        public string Country_ID
        {
            get { return _Country_ID; }
            set { _Country_ID = value; MarkColumnModified("Country_ID"); }
        }

        /// <summary>
        /// Cycle_Counter is a nullable int; this class only stores it and never increments it.
        /// </summary>
        private int? _Cycle_Counter;
        [Column("Cycle_Counter")]
        public int? Cycle_Counter
        {
            get { return _Cycle_Counter; }
            set { _Cycle_Counter = value; MarkColumnModified("Cycle_Counter"); }
        }

        /// <summary>
        /// These bool? options have three states, true, false and null, so code that tests them
        /// must handle null, for example with GetValueOrDefault() or a comparison to true.
        /// </summary>
        private bool? _Modify_Termination;
        [Column("Modify_Termination")]
        public bool? Modify_Termination
        {
            get { return _Modify_Termination; }
            set { _Modify_Termination = value; MarkColumnModified("Modify_Termination"); }
        }

        private bool? _No_Header_Footer;
        [Column("No_Header_Footer")]
        public bool? No_Header_Footer
        {
            get { return _No_Header_Footer; }
            set { _No_Header_Footer = value; MarkColumnModified("No_Header_Footer"); }
        }

        private bool? _Include_All_Number;
        [Column("Include_All_Number")]
        public bool? Include_All_Number
        {
            get { return _Include_All_Number; }
            set { _Include_All_Number = value; MarkColumnModified("Include_All_Number"); }
        }

        /// <summary>
        /// Unlike the options around it, Run_On_Schedule is a plain bool, so it reads false unless
        /// set and can never be null.
        /// </summary>
        private bool _Run_On_Schedule;
        [Column("Run_On_Schedule")]
        public bool Run_On_Schedule
        {
            get { return _Run_On_Schedule; }
            set { _Run_On_Schedule = value; MarkColumnModified("Run_On_Schedule"); }
        }

        private bool? _Remove_Counter_In_File_Name;
        [Column("Remove_Counter_In_File_Name")]
        public bool? Remove_Counter_In_File_Name
        {
            get { return _Remove_Counter_In_File_Name; }
            set { _Remove_Counter_In_File_Name = value; MarkColumnModified("Remove_Counter_In_File_Name"); }
        }

        private bool? _Remove_XX_Ports_from_Configured_Sets;
        [Column("Remove_XX_Ports_from_Configured_Sets")]
        public bool? Remove_XX_Ports_from_Configured_Sets
        {
            get { return _Remove_XX_Ports_from_Configured_Sets; }
            set { _Remove_XX_Ports_from_Configured_Sets = value; MarkColumnModified("Remove_XX_Ports_from_Configured_Sets"); }
        }

        private byte? _Input_Data_Source;
        [Column("Input_Data_Source")]
        public byte? Input_Data_Source
        {
            get { return _Input_Data_Source; }
            set { _Input_Data_Source = value; MarkColumnModified("Input_Data_Source"); }
        }

        private bool? _Remove_Quotes_On_Output;
        [Column("Remove_Quotes_On_Output")]
        public bool? Remove_Quotes_On_Output
        {
            get { return _Remove_Quotes_On_Output; }
            set { _Remove_Quotes_On_Output = value; MarkColumnModified("Remove_Quotes_On_Output"); }
        }

        private bool? _Standard_Records_Only;
        [Column("Standard_Records_Only")]
        public bool? Standard_Records_Only
        {
            get { return _Standard_Records_Only; }
            set { _Standard_Records_Only = value; MarkColumnModified("Standard_Records_Only"); }
        }

        private bool? _API_Template;
        [Column("API_Template")]
        public bool? API_Template
        {
            get { return _API_Template; }
            set { _API_Template = value; MarkColumnModified("API_Template"); }
        }
    }
}
