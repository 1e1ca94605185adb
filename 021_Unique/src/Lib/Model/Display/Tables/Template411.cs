/*
 * Maps a Template411 row: a name, a byte-sized format code, an output path and file name, and
 * three boolean options. A new instance gets a fresh GUID key from the constructor, and every
 * setter records the changed column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Template411")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Template411 : CairsDBRecord<Template411>
    {
        public Template411()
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

        private string _Template_Name;
        [Column("Template_Name")]
        public string Template_Name
        {
            get { return _Template_Name; }
            set { _Template_Name = value; MarkColumnModified("Template_Name"); }
        }

        /// <summary>
        /// Format_411 is a byte, so values from 0 to 255 fit and a new instance reads 0; what each
        /// code means is not defined here.
        /// </summary>
        private byte _Format_411;
        [Column("Format_411")]
        public byte Format_411
        {
            get { return _Format_411; }
            set { _Format_411 = value; MarkColumnModified("Format_411"); }
        }

        /// <summary>
        /// Path and File_Name are stored separately as strings; this class neither joins nor
        /// validates them.
        /// </summary>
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
        /// The three flags are non-nullable bools and read false on a new instance until assigned.
        /// </summary>
        private bool _Use_Phone_Book;
        [Column("Use_Phone_Book")]
        public bool Use_Phone_Book
        {
            get { return _Use_Phone_Book; }
            set { _Use_Phone_Book = value; MarkColumnModified("Use_Phone_Book"); }
        }

        private bool _Show_Header;
        [Column("Show_Header")]
        public bool Show_Header
        {
            get { return _Show_Header; }
            set { _Show_Header = value; MarkColumnModified("Show_Header"); }
        }

        private bool _Run_On_Schedule;
        [Column("Run_On_Schedule")]
        public bool Run_On_Schedule
        {
            get { return _Run_On_Schedule; }
            set { _Run_On_Schedule = value; MarkColumnModified("Run_On_Schedule"); }
        }
    }
}
