/*
 * Maps a row of the ConfigurationPackageFields table (the class name is singular, the table name
 * plural), one field of a package. It holds the parent package GUID, a position, names, an
 * availability code, an optional workflow custom-field link, a textbox line count, a required flag
 * and help text. Setters store the value and then call MarkColumnModified with the column name,
 * and the constructor assigns a new GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfigurationPackageFields")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackageField : CairsDBRecord<ConfigurationPackageField>
    {
        public ConfigurationPackageField()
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
        /// This property cannot be null and reads Guid.Empty until a package GUID is assigned.
        /// </summary>
        private System.Guid _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }

        private short? _Sort_Position;
        [Column("Sort_Position")]
        public short? Sort_Position
        {
            get { return _Sort_Position; }
            set { _Sort_Position = value; MarkColumnModified("Sort_Position"); }
        }

        private string _Display_Name;
        [Column("Display_Name")]
        public string Display_Name
        {
            get { return _Display_Name; }
            set { _Display_Name = value; MarkColumnModified("Display_Name"); }
        }

        /// <summary>
        /// Field_Name and Custom_Field_Name are separate columns, and both may be null;
        /// WorkFlowCustomFieldGUID below is likewise optional.
        /// </summary>
        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        private string _Custom_Field_Name;
        [Column("Custom_Field_Name")]
        public string Custom_Field_Name
        {
            get { return _Custom_Field_Name; }
            set { _Custom_Field_Name = value; MarkColumnModified("Custom_Field_Name"); }
        }

        /// <summary>
        /// Availability is a plain byte that starts at 0, and its values are not constrained here.
        /// </summary>
        private byte _Availability;
        [Column("Availability")]
        public byte Availability
        {
            get { return _Availability; }
            set { _Availability = value; MarkColumnModified("Availability"); }
        }

        private System.Guid? _WorkFlowCustomFieldGUID;
        [Column("WorkFlowCustomFieldGUID")]
        public System.Guid? WorkFlowCustomFieldGUID
        {
            get { return _WorkFlowCustomFieldGUID; }
            set { _WorkFlowCustomFieldGUID = value; MarkColumnModified("WorkFlowCustomFieldGUID"); }
        }

        /// <summary>
        /// Textbox_Lines is a nullable byte, so it holds null or a count from 0 to 255.
        /// Required_Field is a nullable bool, giving true, false or unset.
        /// </summary>
        private byte? _Textbox_Lines;
        [Column("Textbox_Lines")]
        public byte? Textbox_Lines
        {
            get { return _Textbox_Lines; }
            set { _Textbox_Lines = value; MarkColumnModified("Textbox_Lines"); }
        }

        private bool? _Required_Field;
        [Column("Required_Field")]
        public bool? Required_Field
        {
            get { return _Required_Field; }
            set { _Required_Field = value; MarkColumnModified("Required_Field"); }
        }

        private string _Help_Text;
        [Column("Help_Text")]
        public string Help_Text
        {
            get { return _Help_Text; }
            set { _Help_Text = value; MarkColumnModified("Help_Text"); }
        }
    }
}
