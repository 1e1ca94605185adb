/*
 * Maps rows of the DirectorySimpleList table or view to objects, using the same pattern as the
 * other directory classes. Each setter writes its private field and then calls MarkColumnModified
 * with the column name, so the base CairsDBRecord<DirectorySimpleList> can track which columns
 * changed. Compared with DirectoryOfficial, it has no account, billing or Official columns. It
 * places SwitchGUID right after GUID and adds a nullable Active_Or_Suspended byte. Getters return
 * the stored field with no conversion.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// TableName names the table or view that supplies the rows. Under NPoco's ExplicitColumns
    /// convention, only properties carrying a Column attribute are mapped, so a new property needs
    /// one to be read or written.
    /// </summary>
    [Serializable]
    [TableName("DirectorySimpleList")]
    [ExplicitColumns]
    [DisplayModel]
    public class DirectorySimpleList : CairsDBRecord<DirectorySimpleList>
    {
        /// <summary>
        /// GUID, SiteGUID and DirectoryLineGUID are the only non-nullable Guid columns in this
        /// class. Every other Guid column here is Guid? and may be null.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The column name passed to MarkColumnModified must equal the Column attribute's text.
            // The call happens even if the value did not change, since the setter makes no
            // comparison.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SwitchGUID is Guid?, so a row need not name a switch. Here it sits second, right after
        /// GUID, while the other two directory classes place it near the end.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// Number is a string, so its text is kept exactly as set, with no parsing or format check.
        /// The same holds for Alt_Number below.
        /// </summary>
        private string _Number;
        [Column("Number")]
        public string Number
        {
            get { return _Number; }
            set { _Number = value; MarkColumnModified("Number"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Middle_Name;
        [Column("Middle_Name")]
        public string Middle_Name
        {
            get { return _Middle_Name; }
            set { _Middle_Name = value; MarkColumnModified("Middle_Name"); }
        }

        private string _Alt_Number;
        [Column("Alt_Number")]
        public string Alt_Number
        {
            get { return _Alt_Number; }
            set { _Alt_Number = value; MarkColumnModified("Alt_Number"); }
        }

        private string _Rank;
        [Column("Rank")]
        public string Rank
        {
            get { return _Rank; }
            set { _Rank = value; MarkColumnModified("Rank"); }
        }

        /// <summary>
        /// Publishing is a non-nullable byte, so it holds 0 to 255 and never null. Setting it from
        /// an int needs a cast, and in an unchecked context (byte)300 wraps to 44.
        /// </summary>
        private byte _Publishing;
        [Column("Publishing")]
        public byte Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }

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
        /// The four Organization columns are independent strings. Nothing here derives the path,
        /// abbreviation or description from Organization or keeps them in step.
        /// </summary>
        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        private string _Organization_Abbreviation;
        [Column("Organization_Abbreviation")]
        public string Organization_Abbreviation
        {
            get { return _Organization_Abbreviation; }
            set { _Organization_Abbreviation = value; MarkColumnModified("Organization_Abbreviation"); }
        }

        private string _Organization_Description;
        [Column("Organization_Description")]
        public string Organization_Description
        {
            get { return _Organization_Description; }
            set { _Organization_Description = value; MarkColumnModified("Organization_Description"); }
        }

        /// <summary>
        /// Class_Of_Service, Class_Of_Service_Name and the two Class_Of_Restriction columns below
        /// are all Guid?. A null in any of them is a state this class accepts.
        /// </summary>
        private System.Guid? _Class_Of_Service;
        [Column("Class_Of_Service")]
        public System.Guid? Class_Of_Service
        {
            get { return _Class_Of_Service; }
            set { _Class_Of_Service = value; MarkColumnModified("Class_Of_Service"); }
        }

        private System.Guid? _Class_Of_Service_Name;
        [Column("Class_Of_Service_Name")]
        public System.Guid? Class_Of_Service_Name
        {
            get { return _Class_Of_Service_Name; }
            set { _Class_Of_Service_Name = value; MarkColumnModified("Class_Of_Service_Name"); }
        }

        private System.Guid? _Class_Of_Restriction;
        [Column("Class_Of_Restriction")]
        public System.Guid? Class_Of_Restriction
        {
            get { return _Class_Of_Restriction; }
            set { _Class_Of_Restriction = value; MarkColumnModified("Class_Of_Restriction"); }
        }

        private System.Guid? _Class_Of_Restriction_Name;
        [Column("Class_Of_Restriction_Name")]
        public System.Guid? Class_Of_Restriction_Name
        {
            get { return _Class_Of_Restriction_Name; }
            set { _Class_Of_Restriction_Name = value; MarkColumnModified("Class_Of_Restriction_Name"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Site and Building are text kept beside SiteGUID and BuildingGUID. No setter updates one
        /// from the other, so assigning a new BuildingGUID leaves Building and Building_Description
        /// unchanged.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Building;
        [Column("Building")]
        public string Building
        {
            get { return _Building; }
            set { _Building = value; MarkColumnModified("Building"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Building_Description;
        [Column("Building_Description")]
        public string Building_Description
        {
            get { return _Building_Description; }
            set { _Building_Description = value; MarkColumnModified("Building_Description"); }
        }

        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        /// <summary>
        /// Install_Date is nullable, so a row without an install date holds null rather than a
        /// default DateTime.
        /// </summary>
        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        /// <summary>
        /// DirectoryLineGUID is non-nullable, so every instance carries some Guid here and cannot
        /// express an absent line as null.
        /// </summary>
        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        /// <summary>
        /// Active_Or_Suspended is the only nullable byte in this class, so it takes 0 through 255
        /// or null, while Publishing cannot be null. Neither DirectoryOfficial nor
        /// DirectoryUnofficial has this column.
        /// </summary>
        private byte? _Active_Or_Suspended;
        [Column("Active_Or_Suspended")]
        public byte? Active_Or_Suspended
        {
            get { return _Active_Or_Suspended; }
            set { _Active_Or_Suspended = value; MarkColumnModified("Active_Or_Suspended"); }
        }

        /// <summary>
        /// The Set_Misc and Directory_Misc columns are unchecked strings. Their meaning is set by
        /// the code that reads them.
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

        /// <summary>
        /// The three Is… columns are strings rather than bool. Callers must compare their text and
        /// choose how to handle null.
        /// </summary>
        private string _IsMultiLineHuntMember;
        [Column("IsMultiLineHuntMember")]
        public string IsMultiLineHuntMember
        {
            get { return _IsMultiLineHuntMember; }
            set { _IsMultiLineHuntMember = value; MarkColumnModified("IsMultiLineHuntMember"); }
        }

        private string _IsMultiLineHuntPrimary;
        [Column("IsMultiLineHuntPrimary")]
        public string IsMultiLineHuntPrimary
        {
            get { return _IsMultiLineHuntPrimary; }
            set { _IsMultiLineHuntPrimary = value; MarkColumnModified("IsMultiLineHuntPrimary"); }
        }

        /// <summary>
        /// IsSpeedDialGroup is the last mapped property. This class has no Official column, so code
        /// that needs Official must load a DirectoryOfficial or DirectoryUnofficial instead.
        /// </summary>
        private string _IsSpeedDialGroup;
        [Column("IsSpeedDialGroup")]
        public string IsSpeedDialGroup
        {
            get { return _IsSpeedDialGroup; }
            set { _IsSpeedDialGroup = value; MarkColumnModified("IsSpeedDialGroup"); }
        }
    }
}
