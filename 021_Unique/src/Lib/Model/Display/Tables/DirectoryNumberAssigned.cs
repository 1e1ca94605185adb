/*
 * Maps one row of the DirectoryNumberAssigned table, a wide record with several key columns, many
 * descriptive text columns, two nullable dates and byte-sized codes. Every property follows one
 * pattern: the getter returns its private field, and the setter stores the new value and then
 * reports the column name to MarkColumnModified. The marker fires on each assignment, even when
 * the new value equals the old one, because the setter does no comparison. With ExplicitColumns
 * set, only the properties that carry a Column attribute take part in NPoco mapping.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DirectoryNumberAssigned")]
    [ExplicitColumns]
    [DisplayModel]
    public class DirectoryNumberAssigned : CairsDBRecord<DirectoryNumberAssigned>
    {
        /// <summary>
        /// The string passed to MarkColumnModified matches the Column attribute name in every
        /// setter here, so renaming a column means changing both strings together.
        /// </summary>
        private System.Guid _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }

        /// <summary>
        /// Held as text, so a value such as "0123" keeps its leading zero, and sorting goes by
        /// characters: "9" orders after "10".
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// Nullable, unlike the other key columns here except PrimaryDirectoryLineListingGUID; a
        /// null stays null through the property and must be checked before use.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _SetGUID;
        [Column("SetGUID")]
        public System.Guid SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// GUID comes after several other columns, but its position has no effect on mapping, since
        /// NPoco pairs each property with its column by name.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        /// <summary>
        /// Null marks a row without this key, a state that the non-nullable Guid columns such as
        /// SetButtonGUID cannot hold.
        /// </summary>
        private System.Guid? _PrimaryDirectoryLineListingGUID;
        [Column("PrimaryDirectoryLineListingGUID")]
        public System.Guid? PrimaryDirectoryLineListingGUID
        {
            get { return _PrimaryDirectoryLineListingGUID; }
            set { _PrimaryDirectoryLineListingGUID = value; MarkColumnModified("PrimaryDirectoryLineListingGUID"); }
        }

        /// <summary>
        /// SetButtonGUID and DirLinePropsGUID are non-nullable, so every instance holds some Guid
        /// in them, whether or not a caller ever assigned one.
        /// </summary>
        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }

        private System.Guid _DirLinePropsGUID;
        [Column("DirLinePropsGUID")]
        public System.Guid DirLinePropsGUID
        {
            get { return _DirLinePropsGUID; }
            set { _DirLinePropsGUID = value; MarkColumnModified("DirLinePropsGUID"); }
        }

        /// <summary>
        /// Stored as free text, so the setter accepts any string, including null, without
        /// validation or trimming.
        /// </summary>
        private string _Trouble_Priority;
        [Column("Trouble_Priority")]
        public string Trouble_Priority
        {
            get { return _Trouble_Priority; }
            set { _Trouble_Priority = value; MarkColumnModified("Trouble_Priority"); }
        }

        /// <summary>
        /// Both dates are nullable, so code that compares them must check HasValue first; a lifted
        /// comparison such as d &gt; today is false when d is null.
        /// </summary>
        private System.DateTime? _Yearly_Audit_Date;
        [Column("Yearly_Audit_Date")]
        public System.DateTime? Yearly_Audit_Date
        {
            get { return _Yearly_Audit_Date; }
            set { _Yearly_Audit_Date = value; MarkColumnModified("Yearly_Audit_Date"); }
        }

        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        /// <summary>
        /// No length or format check happens in this setter: whatever string is assigned is stored,
        /// and the column is marked.
        /// </summary>
        private string _Personnel;
        [Column("Personnel")]
        public string Personnel
        {
            get { return _Personnel; }
            set { _Personnel = value; MarkColumnModified("Personnel"); }
        }

        private string _Job_Description;
        [Column("Job_Description")]
        public string Job_Description
        {
            get { return _Job_Description; }
            set { _Job_Description = value; MarkColumnModified("Job_Description"); }
        }

        private string _Office_Symbol;
        [Column("Office_Symbol")]
        public string Office_Symbol
        {
            get { return _Office_Symbol; }
            set { _Office_Symbol = value; MarkColumnModified("Office_Symbol"); }
        }

        /// <summary>
        /// A phone number held as a string, like Directory_Number, so formatting characters and
        /// leading zeros survive unchanged.
        /// </summary>
        private string _Contact_Phone_Number;
        [Column("Contact_Phone_Number")]
        public string Contact_Phone_Number
        {
            get { return _Contact_Phone_Number; }
            set { _Contact_Phone_Number = value; MarkColumnModified("Contact_Phone_Number"); }
        }

        private string _Key_Word;
        [Column("Key_Word")]
        public string Key_Word
        {
            get { return _Key_Word; }
            set { _Key_Word = value; MarkColumnModified("Key_Word"); }
        }

        /// <summary>
        /// The three display-name columns are independent strings, and setting one neither touches
        /// nor marks the others.
        /// </summary>
        private string _Public_Display_Name;
        [Column("Public_Display_Name")]
        public string Public_Display_Name
        {
            get { return _Public_Display_Name; }
            set { _Public_Display_Name = value; MarkColumnModified("Public_Display_Name"); }
        }

        private string _Private_Display_Name;
        [Column("Private_Display_Name")]
        public string Private_Display_Name
        {
            get { return _Private_Display_Name; }
            set { _Private_Display_Name = value; MarkColumnModified("Private_Display_Name"); }
        }

        private string _Long_Display_Name;
        [Column("Long_Display_Name")]
        public string Long_Display_Name
        {
            get { return _Long_Display_Name; }
            set { _Long_Display_Name = value; MarkColumnModified("Long_Display_Name"); }
        }

        /// <summary>
        /// A non-nullable byte from 0 to 255, so it always has a value; an instance carries 0 until
        /// this property is assigned.
        /// </summary>
        private byte _Publishing;
        [Column("Publishing")]
        public byte Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }

        private string _Alt_Number;
        [Column("Alt_Number")]
        public string Alt_Number
        {
            get { return _Alt_Number; }
            set { _Alt_Number = value; MarkColumnModified("Alt_Number"); }
        }

        /// <summary>
        /// Ten numbered misc columns follow, each with its own field and marker string. When one is
        /// copied to add another, the number must change in the field, the property, the Column
        /// attribute and the MarkColumnModified argument; for example, Directory_Misc_10 passes
        /// "Directory_Misc_10".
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

        private string _Directory_Misc_10;
        [Column("Directory_Misc_10")]
        public string Directory_Misc_10
        {
            get { return _Directory_Misc_10; }
            set { _Directory_Misc_10 = value; MarkColumnModified("Directory_Misc_10"); }
        }

        /// <summary>
        /// A nullable byte, unlike Publishing: it can hold null or 0 to 255, and null and 0 are
        /// different states.
        /// </summary>
        private byte? _Call_Appearance_Number;
        [Column("Call_Appearance_Number")]
        public byte? Call_Appearance_Number
        {
            get { return _Call_Appearance_Number; }
            set { _Call_Appearance_Number = value; MarkColumnModified("Call_Appearance_Number"); }
        }

        /// <summary>
        /// Also a byte?, so code that reads it as a flag has to decide how to treat null; casting a
        /// null value to byte throws InvalidOperationException.
        /// </summary>
        private byte? _Active_Or_Suspended;
        [Column("Active_Or_Suspended")]
        public byte? Active_Or_Suspended
        {
            get { return _Active_Or_Suspended; }
            set { _Active_Or_Suspended = value; MarkColumnModified("Active_Or_Suspended"); }
        }
    }
}
