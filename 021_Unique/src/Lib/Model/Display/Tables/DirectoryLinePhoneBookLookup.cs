/*
 * Holds one row of DirectoryLinePhoneBookLookup. Each row has a GUID and a required site GUID,
 * optional organization, building and subscriber references, number and descriptive texts, a byte
 * Publishing value, and thirty spare text columns in two numbered groups. No key attribute or
 * constructor is declared, so GUID and SiteGUID start as Guid.Empty. Each setter stores its field
 * and passes its column name to MarkColumnModified, so the field name, the Column attribute and
 * the MarkColumnModified argument must stay in step whenever a column is added or renamed.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because of ExplicitColumns, only properties with a Column attribute are mapped, so a new
    /// property without one is ignored by the mapper.
    /// </summary>
    [Serializable]
    [TableName("DirectoryLinePhoneBookLookup")]
    [ExplicitColumns]
    [DisplayModel]
    public class DirectoryLinePhoneBookLookup : CairsDBRecord<DirectoryLinePhoneBookLookup>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SiteGUID is not nullable, unlike OrganizationGUID and BuildingGUID, so the property
        /// can't hold null; left unset, it is Guid.Empty.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// OrganizationGUID is nullable, so an entry here may carry no organization.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Directory_Number and Alt_Number are strings, so their formatting is kept exactly as
        /// stored.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Alt_Number;
        [Column("Alt_Number")]
        public string Alt_Number
        {
            get { return _Alt_Number; }
            set { _Alt_Number = value; MarkColumnModified("Alt_Number"); }
        }

        /// <summary>
        /// The column is named Job_Description, as in DirectoryLineListing, while
        /// DirectoryInformationView uses Job_Desc, so the spelling differs from one source to
        /// another.
        /// </summary>
        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        /// <summary>
        /// Personnel and Office_Symbol are plain text columns, and this class checks neither length
        /// nor format.
        /// </summary>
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
        /// BuildingGUID is a nullable reference, whereas DirectoryInformationView exposes Building
        /// as text.
        /// </summary>
        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// Room and Key_Word are free text, and Key_Word has the same column name as in
        /// DirectoryInformationView.
        /// </summary>
        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Key_Word;
        [Column("Key_Word")]
        public string Key_Word
        {
            get { return _Key_Word; }
            set { _Key_Word = value; MarkColumnModified("Key_Word"); }
        }

        /// <summary>
        /// Publishing is a byte, so any value from 0 to 255 is accepted. DirectoryLineListing holds
        /// a similar byte under the name Published, and the two column names are not
        /// interchangeable in mapping.
        /// </summary>
        private byte _Publishing;
        [Column("Publishing")]
        public byte Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }

        /// <summary>
        /// Contact_Phone_Number is text kept separately from Directory_Number and Alt_Number, and
        /// nothing here keeps the three consistent.
        /// </summary>
        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        /// <summary>
        /// This is nullable, so an entry without a subscriber reads as null.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// Directory_Misc_1 to Directory_Misc_10 are ten generic text columns handled identically,
        /// and their content is not interpreted here. Adding an eleventh means writing a new field,
        /// Column attribute and MarkColumnModified argument, all spelled Directory_Misc_11.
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

        /// <summary>
        /// Each number is part of its own column name, not an offset into a collection, so there is
        /// no array to loop over and each property must be read by name.
        /// </summary>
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
        /// In a plain string ordering of column names, Directory_Misc_10 comes right after
        /// Directory_Misc_1 and before Directory_Misc_2, so ordering these columns by name does not
        /// give numeric order.
        /// </summary>
        private string _Directory_Misc_10;
        [Column("Directory_Misc_10")]
        public string Directory_Misc_10
        {
            get { return _Directory_Misc_10; }
            set { _Directory_Misc_10 = value; MarkColumnModified("Directory_Misc_10"); }
        }

        /// <summary>
        /// Set_Misc_1 to Set_Misc_20 form a second group of twenty spare text columns, separate
        /// from the Directory_Misc group. This class never copies a value between the two groups.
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

        /// <summary>
        /// Every Set_Misc value may be null, since string fields default to null and the setter
        /// accepts null.
        /// </summary>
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

        /// <summary>
        /// The string passed to MarkColumnModified must match the Column name exactly, here
        /// Set_Misc_10 and not Set_Misc_1. Otherwise the column reported as changed would differ
        /// from the field actually written.
        /// </summary>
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
        /// Set_Misc_20 is the last spare column, so the class has twenty Set_Misc and ten
        /// Directory_Misc properties, thirty in all.
        /// </summary>
        private string _Set_Misc_20;
        [Column("Set_Misc_20")]
        public string Set_Misc_20
        {
            get { return _Set_Misc_20; }
            set { _Set_Misc_20 = value; MarkColumnModified("Set_Misc_20"); }
        }
    }
}
