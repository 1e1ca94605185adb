/*
 * Maps rows of Interface911FormatList, which gathers a directory line, a number plan and a
 * number-plan listing with the area code, directory number, building, floor, room and user names
 * for that line, plus a change type. The class has no PrimaryKey attribute and no constructor, so
 * no key is created here, and its three GUID links start at the default Guid until a row is loaded
 * or set. Each setter marks its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Interface911FormatList")]
    [ExplicitColumns]
    [DisplayModel]
    public class Interface911FormatList : CairsDBRecord<Interface911FormatList>
    {
        /// <summary>
        /// The three link columns are non-nullable Guids, so these properties themselves can never
        /// hold null.
        /// </summary>
        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        private System.Guid _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }

        private System.Guid _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        private string _Area_Code;
        [Column("Area_Code")]
        public string Area_Code
        {
            get { return _Area_Code; }
            set { _Area_Code = value; MarkColumnModified("Area_Code"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// Directory_Building_Name and Building_Name are two separate string columns; the class
        /// keeps both and does not choose one over the other.
        /// </summary>
        private string _Directory_Building_Name;
        [Column("Directory_Building_Name")]
        public string Directory_Building_Name
        {
            get { return _Directory_Building_Name; }
            set { _Directory_Building_Name = value; MarkColumnModified("Directory_Building_Name"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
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
        /// User_Name, First_Name and Last_Name are stored separately, and no step here builds one
        /// from the others.
        /// </summary>
        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        /// <summary>
        /// Change_Type is the only numeric column besides the links. As an int? it reads null when
        /// unset rather than 0, and no value is given a meaning in this class.
        /// </summary>
        private int? _Change_Type;
        [Column("Change_Type")]
        public int? Change_Type
        {
            get { return _Change_Type; }
            set { _Change_Type = value; MarkColumnModified("Change_Type"); }
        }
    }
}
