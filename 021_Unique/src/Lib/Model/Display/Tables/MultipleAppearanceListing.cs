/*
 * Maps one row of the MultipleAppearanceListings table, whose name is plural while the class name
 * is singular, onto a serializable object. Every property writes its private field and then
 * reports the same column name to the inherited MarkColumnModified; reads just return the field.
 * No primary key attribute or constructor appears, so GUID and the other Guid columns keep
 * whatever the caller assigns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because of ExplicitColumns, only Column-tagged properties are mapped, and the Column strings
    /// rather than the C# property names decide which database columns are read and written.
    /// </summary>
    [Serializable]
    [TableName("MultipleAppearanceListings")]
    [ExplicitColumns]
    [DisplayModel]
    public class MultipleAppearanceListing : CairsDBRecord<MultipleAppearanceListing>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        private string _Primary_Number;
        [Column("Primary_Number")]
        public string Primary_Number
        {
            get { return _Primary_Number; }
            set { _Primary_Number = value; MarkColumnModified("Primary_Number"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        /// <summary>
        /// Button_Number and Button_Type are non-nullable bytes, so each is limited to 0 to 255 and
        /// these properties cannot hold a database NULL.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private byte _Button_Type;
        [Column("Button_Type")]
        public byte Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// Is_Primary_Appearance is a nullable bool, so it has three states: true, false or null.
        /// </summary>
        private bool? _Is_Primary_Appearance;
        [Column("Is_Primary_Appearance")]
        public bool? Is_Primary_Appearance
        {
            get { return _Is_Primary_Appearance; }
            set { _Is_Primary_Appearance = value; MarkColumnModified("Is_Primary_Appearance"); }
        }
    }
}
