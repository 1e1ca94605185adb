/*
 * Maps a FieldCustomization row that holds settings for one field name: table name, custom name,
 * mask, length bounds, data type, several flags and help text. The key is Original_Field_Name
 * rather than GUID, and there is no constructor, so GUID stays Guid.Empty until it is set. Every
 * setter except VersionStamp's passes its column name to MarkColumnModified after storing the
 * value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key is the string Original_Field_Name with AutoIncrement = false, so the caller supplies
    /// it. Table_Name is not part of the key, so key lookups match on Original_Field_Name alone.
    /// </summary>
    [Serializable]
    [TableName("FieldCustomization")]
    [PrimaryKey("Original_Field_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FieldCustomization : CairsDBRecord<FieldCustomization>
    {
        /// <summary>
        /// GUID is mapped here as an ordinary column, not as the key.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Original_Field_Name;
        [Column("Original_Field_Name")]
        public string Original_Field_Name
        {
            get { return _Original_Field_Name; }
            set { _Original_Field_Name = value; MarkColumnModified("Original_Field_Name"); }
        }

        private string _Table_Name;
        [Column("Table_Name")]
        public string Table_Name
        {
            get { return _Table_Name; }
            set { _Table_Name = value; MarkColumnModified("Table_Name"); }
        }

        private string _Custom_Field_Name;
        [Column("Custom_Field_Name")]
        public string Custom_Field_Name
        {
            get { return _Custom_Field_Name; }
            set { _Custom_Field_Name = value; MarkColumnModified("Custom_Field_Name"); }
        }

        private string _Mask;
        [Column("Mask")]
        public string Mask
        {
            get { return _Mask; }
            set { _Mask = value; MarkColumnModified("Mask"); }
        }

        /// <summary>
        /// Minimum_Length and Maximum_Length are bytes, so each bound lies in 0 to 255, with null
        /// meaning no value is stored.
        /// </summary>
        private byte? _Minimum_Length;
        [Column("Minimum_Length")]
        public byte? Minimum_Length
        {
            get { return _Minimum_Length; }
            set { _Minimum_Length = value; MarkColumnModified("Minimum_Length"); }
        }

        private byte? _Maximum_Length;
        [Column("Maximum_Length")]
        public byte? Maximum_Length
        {
            get { return _Maximum_Length; }
            set { _Maximum_Length = value; MarkColumnModified("Maximum_Length"); }
        }

        private string _Data_Type;
        [Column("Data_Type")]
        public string Data_Type
        {
            get { return _Data_Type; }
            set { _Data_Type = value; MarkColumnModified("Data_Type"); }
        }

        /// <summary>
        /// The flag columns are bool?, so each has three states: true, false and null.
        /// </summary>
        private bool? _Is_Drop_Down;
        [Column("Is_Drop_Down")]
        public bool? Is_Drop_Down
        {
            get { return _Is_Drop_Down; }
            set { _Is_Drop_Down = value; MarkColumnModified("Is_Drop_Down"); }
        }

        private bool? _Is_Currency;
        [Column("Is_Currency")]
        public bool? Is_Currency
        {
            get { return _Is_Currency; }
            set { _Is_Currency = value; MarkColumnModified("Is_Currency"); }
        }

        private bool? _Required_By_Admin;
        [Column("Required_By_Admin")]
        public bool? Required_By_Admin
        {
            get { return _Required_By_Admin; }
            set { _Required_By_Admin = value; MarkColumnModified("Required_By_Admin"); }
        }

        private bool? _Required_By_System;
        [Column("Required_By_System")]
        public bool? Required_By_System
        {
            get { return _Required_By_System; }
            set { _Required_By_System = value; MarkColumnModified("Required_By_System"); }
        }

        private string _Custom_Field_Help;
        [Column("Custom_Field_Help")]
        public string Custom_Field_Help
        {
            get { return _Custom_Field_Help; }
            set { _Custom_Field_Help = value; MarkColumnModified("Custom_Field_Help"); }
        }

        private bool? _Visible_In_SP;
        [Column("Visible_In_SP")]
        public bool? Visible_In_SP
        {
            get { return _Visible_In_SP; }
            set { _Visible_In_SP = value; MarkColumnModified("Visible_In_SP"); }
        }

        private long _VersionStamp;
        /// <summary>
        /// VersionStamp is mapped through VersionColumn with RowVersion rather than through Column.
        /// Its setter, unlike every other setter here, does not call MarkColumnModified, so
        /// assigning it is not reported to the base record. Under NPoco's row-version handling,
        /// this value serves as the concurrency token that is checked on update.
        /// </summary>
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }
    }
}
