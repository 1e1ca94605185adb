/*
 * Maps one PhoneBookListing row: an entry that links through optional GUIDs to a site, section,
 * organization, building, directory line, standard directory, multiple listing, subscriber and two
 * more records, and holds the entry's text and layout values. Layout fields sit beside free-text
 * slots: five miscellaneous fields, a memo, ten directory fields and twenty set fields. Every
 * column setter stores its value and then calls MarkColumnModified with its column name.
 * VersionStamp alone skips that call because it is a RowVersion column. The constructor supplies
 * the primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false means the key comes from the object, which the constructor fills.
    /// ExplicitColumns limits mapping to members with a Column or VersionColumn attribute.
    /// </summary>
    [Serializable]
    [TableName("PhoneBookListing")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PhoneBookListing : CairsDBRecord<PhoneBookListing>
    {
        public PhoneBookListing()
        {
            // Going through the setter marks GUID modified at once; when a row is loaded, the
            // setter replaces this key with the stored one.
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// Getters return the private fields directly, and only the setters call
        /// MarkColumnModified, so any direct field write inside the class would go unrecorded.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable here, unlike on PassthroughDevice and PendingScriptsSet, so a listing can exist
        /// with no site key.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Optional link; the section, organization and building keys are each independent and may
        /// be null in any combination.
        /// </summary>
        private System.Guid? _PhoneBookSectionGUID;
        [Column("PhoneBookSectionGUID")]
        public System.Guid? PhoneBookSectionGUID
        {
            get { return _PhoneBookSectionGUID; }
            set { _PhoneBookSectionGUID = value; MarkColumnModified("PhoneBookSectionGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Telephone_Number, Civilian_Telephone_Number and Contact_Phone_Number are three
        /// independent text columns; setting one doesn't fill the others.
        /// </summary>
        private string _Telephone_Number;
        [Column("Telephone_Number")]
        public string Telephone_Number
        {
            get { return _Telephone_Number; }
            set { _Telephone_Number = value; MarkColumnModified("Telephone_Number"); }
        }

        /// <summary>
        /// Job_Title, Personnel and Office_Symbol are plain strings stored as given, with no length
        /// or format checks in this class.
        /// </summary>
        private string _Job_Title;
        [Column("Job_Title")]
        public string Job_Title
        {
            get { return _Job_Title; }
            set { _Job_Title = value; MarkColumnModified("Job_Title"); }
        }

        private string _Personnel;
        [Column("Personnel")]
        public string Personnel
        {
            get { return _Personnel; }
            set { _Personnel = value; MarkColumnModified("Personnel"); }
        }

        private string _Office_Symbol;
        [Column("Office_Symbol")]
        public string Office_Symbol
        {
            get { return _Office_Symbol; }
            set { _Office_Symbol = value; MarkColumnModified("Office_Symbol"); }
        }

        /// <summary>
        /// BuildingGUID is a key, while Room beside it is free text, so a room can be set with no
        /// building key or the reverse.
        /// </summary>
        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        /// <summary>
        /// Not nullable: a new instance holds 0 until set, and any int, negative included, is
        /// accepted without checks.
        /// </summary>
        private int _Sort_Order;
        [Column("Sort_Order")]
        public int Sort_Order
        {
            get { return _Sort_Order; }
            set { _Sort_Order = value; MarkColumnModified("Sort_Order"); }
        }

        /// <summary>
        /// Keyword is stored as a single string; this class does no splitting or searching on it.
        /// </summary>
        private string _Keyword;
        [Column("Keyword")]
        public string Keyword
        {
            get { return _Keyword; }
            set { _Keyword = value; MarkColumnModified("Keyword"); }
        }

        /// <summary>
        /// Publish_Listing, the two Print_ flags and the three Font_ flags are plain bools that
        /// start false on a new instance and have no null state.
        /// </summary>
        private bool _Publish_Listing;
        [Column("Publish_Listing")]
        public bool Publish_Listing
        {
            get { return _Publish_Listing; }
            set { _Publish_Listing = value; MarkColumnModified("Publish_Listing"); }
        }

        /// <summary>
        /// Only a flag; the class holds no building number text of its own, just BuildingGUID.
        /// </summary>
        private bool _Print_Building_Number;
        [Column("Print_Building_Number")]
        public bool Print_Building_Number
        {
            get { return _Print_Building_Number; }
            set { _Print_Building_Number = value; MarkColumnModified("Print_Building_Number"); }
        }

        private bool _Print_Organization_Code;
        [Column("Print_Organization_Code")]
        public bool Print_Organization_Code
        {
            get { return _Print_Organization_Code; }
            set { _Print_Organization_Code = value; MarkColumnModified("Print_Organization_Code"); }
        }

        /// <summary>
        /// Font_Bold, Font_Underline and Font_Italic are independent, so any combination of the
        /// three can be true at once.
        /// </summary>
        private bool _Font_Bold;
        [Column("Font_Bold")]
        public bool Font_Bold
        {
            get { return _Font_Bold; }
            set { _Font_Bold = value; MarkColumnModified("Font_Bold"); }
        }

        private bool _Font_Underline;
        [Column("Font_Underline")]
        public bool Font_Underline
        {
            get { return _Font_Underline; }
            set { _Font_Underline = value; MarkColumnModified("Font_Underline"); }
        }

        private bool _Font_Italic;
        [Column("Font_Italic")]
        public bool Font_Italic
        {
            get { return _Font_Italic; }
            set { _Font_Italic = value; MarkColumnModified("Font_Italic"); }
        }

        /// <summary>
        /// Indent_Level, Blank_Lines_Above and Trailing_Digit_Count are bytes, limited to 0 to 255.
        /// An int needs an explicit cast to fit, and in an unchecked context that cast wraps, so
        /// (byte)256 stores 0 and (byte)300 stores 44.
        /// </summary>
        private byte _Indent_Level;
        [Column("Indent_Level")]
        public byte Indent_Level
        {
            get { return _Indent_Level; }
            set { _Indent_Level = value; MarkColumnModified("Indent_Level"); }
        }

        private byte _Blank_Lines_Above;
        [Column("Blank_Lines_Above")]
        public byte Blank_Lines_Above
        {
            get { return _Blank_Lines_Above; }
            set { _Blank_Lines_Above = value; MarkColumnModified("Blank_Lines_Above"); }
        }

        /// <summary>
        /// Stored only as a count; nothing in this class applies it to Telephone_Number or any
        /// other field.
        /// </summary>
        private byte _Trailing_Digit_Count;
        [Column("Trailing_Digit_Count")]
        public byte Trailing_Digit_Count
        {
            get { return _Trailing_Digit_Count; }
            set { _Trailing_Digit_Count = value; MarkColumnModified("Trailing_Digit_Count"); }
        }

        private string _Civilian_Telephone_Number;
        [Column("Civilian_Telephone_Number")]
        public string Civilian_Telephone_Number
        {
            get { return _Civilian_Telephone_Number; }
            set { _Civilian_Telephone_Number = value; MarkColumnModified("Civilian_Telephone_Number"); }
        }

        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        /// <summary>
        /// DirectoryLineGUID, StandardDirectoryGUID, MultipleListingGUID and SubscriberGUID are
        /// each optional and unrelated in this class; setting one never changes another.
        /// </summary>
        private System.Guid? _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid? DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        /// <summary>
        /// Its setter has no MarkColumnModified call. As a RowVersion column, the database produces
        /// the value, and NPoco puts it in an update's condition to detect a row that changed after
        /// it was read.
        /// </summary>
        private long _VersionStamp;
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            // Storing a value here never adds VersionStamp to the modified columns; it only
            // changes the value compared on the next update.
            set { _VersionStamp = value; }
        }

        private System.Guid? _StandardDirectoryGUID;
        [Column("StandardDirectoryGUID")]
        public System.Guid? StandardDirectoryGUID
        {
            get { return _StandardDirectoryGUID; }
            set { _StandardDirectoryGUID = value; MarkColumnModified("StandardDirectoryGUID"); }
        }

        private System.Guid? _MultipleListingGUID;
        [Column("MultipleListingGUID")]
        public System.Guid? MultipleListingGUID
        {
            get { return _MultipleListingGUID; }
            set { _MultipleListingGUID = value; MarkColumnModified("MultipleListingGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// Phone_Book_Miscellaneous_1 to _5 share one pattern. Each is a separate column, so
        /// renaming one means changing both its Column attribute and its MarkColumnModified string.
        /// </summary>
        private string _Phone_Book_Miscellaneous_1;
        [Column("Phone_Book_Miscellaneous_1")]
        public string Phone_Book_Miscellaneous_1
        {
            get { return _Phone_Book_Miscellaneous_1; }
            set { _Phone_Book_Miscellaneous_1 = value; MarkColumnModified("Phone_Book_Miscellaneous_1"); }
        }

        private string _Phone_Book_Miscellaneous_2;
        [Column("Phone_Book_Miscellaneous_2")]
        public string Phone_Book_Miscellaneous_2
        {
            get { return _Phone_Book_Miscellaneous_2; }
            set { _Phone_Book_Miscellaneous_2 = value; MarkColumnModified("Phone_Book_Miscellaneous_2"); }
        }

        private string _Phone_Book_Miscellaneous_3;
        [Column("Phone_Book_Miscellaneous_3")]
        public string Phone_Book_Miscellaneous_3
        {
            get { return _Phone_Book_Miscellaneous_3; }
            set { _Phone_Book_Miscellaneous_3 = value; MarkColumnModified("Phone_Book_Miscellaneous_3"); }
        }

        private string _Phone_Book_Miscellaneous_4;
        [Column("Phone_Book_Miscellaneous_4")]
        public string Phone_Book_Miscellaneous_4
        {
            get { return _Phone_Book_Miscellaneous_4; }
            set { _Phone_Book_Miscellaneous_4 = value; MarkColumnModified("Phone_Book_Miscellaneous_4"); }
        }

        private string _Phone_Book_Miscellaneous_5;
        [Column("Phone_Book_Miscellaneous_5")]
        public string Phone_Book_Miscellaneous_5
        {
            get { return _Phone_Book_Miscellaneous_5; }
            set { _Phone_Book_Miscellaneous_5 = value; MarkColumnModified("Phone_Book_Miscellaneous_5"); }
        }

        /// <summary>
        /// A single free-text memo column; like the numbered fields, it is stored as given, with
        /// null allowed.
        /// </summary>
        private string _Phone_Book_Memo;
        [Column("Phone_Book_Memo")]
        public string Phone_Book_Memo
        {
            get { return _Phone_Book_Memo; }
            set { _Phone_Book_Memo = value; MarkColumnModified("Phone_Book_Memo"); }
        }

        /// <summary>
        /// Directory_Misc_1 through Directory_Misc_10 follow the same pattern, and nothing here
        /// validates their length or content.
        /// </summary>
        private string _Directory_Misc_1;
        [Column("Directory_Misc_1")]
        public string Directory_Misc_1
        {
            get { return _Directory_Misc_1; }
            set { _Directory_Misc_1 = value; MarkColumnModified("Directory_Misc_1"); }
        }

        private string _Directory_Misc_2;
        [Column("Directory_Misc_2")]
        public string Directory_Misc_2
        {
            get { return _Directory_Misc_2; }
            set { _Directory_Misc_2 = value; MarkColumnModified("Directory_Misc_2"); }
        }

        private string _Directory_Misc_3;
        [Column("Directory_Misc_3")]
        public string Directory_Misc_3
        {
            get { return _Directory_Misc_3; }
            set { _Directory_Misc_3 = value; MarkColumnModified("Directory_Misc_3"); }
        }

        private string _Directory_Misc_4;
        [Column("Directory_Misc_4")]
        public string Directory_Misc_4
        {
            get { return _Directory_Misc_4; }
            set { _Directory_Misc_4 = value; MarkColumnModified("Directory_Misc_4"); }
        }

        private string _Directory_Misc_5;
        [Column("Directory_Misc_5")]
        public string Directory_Misc_5
        {
            get { return _Directory_Misc_5; }
            set { _Directory_Misc_5 = value; MarkColumnModified("Directory_Misc_5"); }
        }

        private string _Directory_Misc_6;
        [Column("Directory_Misc_6")]
        public string Directory_Misc_6
        {
            get { return _Directory_Misc_6; }
            set { _Directory_Misc_6 = value; MarkColumnModified("Directory_Misc_6"); }
        }

        private string _Directory_Misc_7;
        [Column("Directory_Misc_7")]
        public string Directory_Misc_7
        {
            get { return _Directory_Misc_7; }
            set { _Directory_Misc_7 = value; MarkColumnModified("Directory_Misc_7"); }
        }

        private string _Directory_Misc_8;
        [Column("Directory_Misc_8")]
        public string Directory_Misc_8
        {
            get { return _Directory_Misc_8; }
            set { _Directory_Misc_8 = value; MarkColumnModified("Directory_Misc_8"); }
        }

        private string _Directory_Misc_9;
        [Column("Directory_Misc_9")]
        public string Directory_Misc_9
        {
            get { return _Directory_Misc_9; }
            set { _Directory_Misc_9 = value; MarkColumnModified("Directory_Misc_9"); }
        }

        /// <summary>
        /// The last directory slot; the numbering ends at 10, and no collection indexes these
        /// fields, so code reaches each one by name.
        /// </summary>
        private string _Directory_Misc_10;
        [Column("Directory_Misc_10")]
        public string Directory_Misc_10
        {
            get { return _Directory_Misc_10; }
            set { _Directory_Misc_10 = value; MarkColumnModified("Directory_Misc_10"); }
        }

        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are twenty free-text columns, each marked modified by its
        /// own setter only when assigned.
        /// </summary>
        private string _Set_Misc_1;
        [Column("Set_Misc_1")]
        public string Set_Misc_1
        {
            get { return _Set_Misc_1; }
            set { _Set_Misc_1 = value; MarkColumnModified("Set_Misc_1"); }
        }

        private string _Set_Misc_2;
        [Column("Set_Misc_2")]
        public string Set_Misc_2
        {
            get { return _Set_Misc_2; }
            set { _Set_Misc_2 = value; MarkColumnModified("Set_Misc_2"); }
        }

        private string _Set_Misc_3;
        [Column("Set_Misc_3")]
        public string Set_Misc_3
        {
            get { return _Set_Misc_3; }
            set { _Set_Misc_3 = value; MarkColumnModified("Set_Misc_3"); }
        }

        private string _Set_Misc_4;
        [Column("Set_Misc_4")]
        public string Set_Misc_4
        {
            get { return _Set_Misc_4; }
            set { _Set_Misc_4 = value; MarkColumnModified("Set_Misc_4"); }
        }

        private string _Set_Misc_5;
        [Column("Set_Misc_5")]
        public string Set_Misc_5
        {
            get { return _Set_Misc_5; }
            set { _Set_Misc_5 = value; MarkColumnModified("Set_Misc_5"); }
        }

        private string _Set_Misc_6;
        [Column("Set_Misc_6")]
        public string Set_Misc_6
        {
            get { return _Set_Misc_6; }
            set { _Set_Misc_6 = value; MarkColumnModified("Set_Misc_6"); }
        }

        private string _Set_Misc_7;
        [Column("Set_Misc_7")]
        public string Set_Misc_7
        {
            get { return _Set_Misc_7; }
            set { _Set_Misc_7 = value; MarkColumnModified("Set_Misc_7"); }
        }

        private string _Set_Misc_8;
        [Column("Set_Misc_8")]
        public string Set_Misc_8
        {
            get { return _Set_Misc_8; }
            set { _Set_Misc_8 = value; MarkColumnModified("Set_Misc_8"); }
        }

        private string _Set_Misc_9;
        [Column("Set_Misc_9")]
        public string Set_Misc_9
        {
            get { return _Set_Misc_9; }
            set { _Set_Misc_9 = value; MarkColumnModified("Set_Misc_9"); }
        }

        private string _Set_Misc_10;
        [Column("Set_Misc_10")]
        public string Set_Misc_10
        {
            get { return _Set_Misc_10; }
            set { _Set_Misc_10 = value; MarkColumnModified("Set_Misc_10"); }
        }

        private string _Set_Misc_11;
        [Column("Set_Misc_11")]
        public string Set_Misc_11
        {
            get { return _Set_Misc_11; }
            set { _Set_Misc_11 = value; MarkColumnModified("Set_Misc_11"); }
        }

        private string _Set_Misc_12;
        [Column("Set_Misc_12")]
        public string Set_Misc_12
        {
            get { return _Set_Misc_12; }
            set { _Set_Misc_12 = value; MarkColumnModified("Set_Misc_12"); }
        }

        private string _Set_Misc_13;
        [Column("Set_Misc_13")]
        public string Set_Misc_13
        {
            get { return _Set_Misc_13; }
            set { _Set_Misc_13 = value; MarkColumnModified("Set_Misc_13"); }
        }

        private string _Set_Misc_14;
        [Column("Set_Misc_14")]
        public string Set_Misc_14
        {
            get { return _Set_Misc_14; }
            set { _Set_Misc_14 = value; MarkColumnModified("Set_Misc_14"); }
        }

        private string _Set_Misc_15;
        [Column("Set_Misc_15")]
        public string Set_Misc_15
        {
            get { return _Set_Misc_15; }
            set { _Set_Misc_15 = value; MarkColumnModified("Set_Misc_15"); }
        }

        private string _Set_Misc_16;
        [Column("Set_Misc_16")]
        public string Set_Misc_16
        {
            get { return _Set_Misc_16; }
            set { _Set_Misc_16 = value; MarkColumnModified("Set_Misc_16"); }
        }

        private string _Set_Misc_17;
        [Column("Set_Misc_17")]
        public string Set_Misc_17
        {
            get { return _Set_Misc_17; }
            set { _Set_Misc_17 = value; MarkColumnModified("Set_Misc_17"); }
        }

        private string _Set_Misc_18;
        [Column("Set_Misc_18")]
        public string Set_Misc_18
        {
            get { return _Set_Misc_18; }
            set { _Set_Misc_18 = value; MarkColumnModified("Set_Misc_18"); }
        }

        private string _Set_Misc_19;
        [Column("Set_Misc_19")]
        public string Set_Misc_19
        {
            get { return _Set_Misc_19; }
            set { _Set_Misc_19 = value; MarkColumnModified("Set_Misc_19"); }
        }

        /// <summary>
        /// The last set slot; as with the directory fields, a new slot needs its own field,
        /// property, Column name and matching MarkColumnModified string.
        /// </summary>
        private string _Set_Misc_20;
        [Column("Set_Misc_20")]
        public string Set_Misc_20
        {
            get { return _Set_Misc_20; }
            set { _Set_Misc_20 = value; MarkColumnModified("Set_Misc_20"); }
        }

        /// <summary>
        /// AS5300PhoneGUID and CiscoButtonGUID are optional, and either, both or neither may be
        /// set.
        /// </summary>
        private System.Guid? _AS5300PhoneGUID;
        [Column("AS5300PhoneGUID")]
        public System.Guid? AS5300PhoneGUID
        {
            get { return _AS5300PhoneGUID; }
            set { _AS5300PhoneGUID = value; MarkColumnModified("AS5300PhoneGUID"); }
        }

        private System.Guid? _CiscoButtonGUID;
        [Column("CiscoButtonGUID")]
        public System.Guid? CiscoButtonGUID
        {
            get { return _CiscoButtonGUID; }
            set { _CiscoButtonGUID = value; MarkColumnModified("CiscoButtonGUID"); }
        }
    }
}
