/*
 * Maps rows of RecordLockList, which pair a display or table name and a user GUID with the user's
 * user name, first name and last name. No PrimaryKey attribute or constructor is declared, so GUID
 * is not generated here.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("RecordLockList")]
    [ExplicitColumns]
    [DisplayModel]
    public class RecordLockList : CairsDBRecord<RecordLockList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Display_or_Table_Name and UserGUID also appear in RecordLocking. This class adds user
        /// names in place of that class's time and machine columns.
        /// </summary>
        private string _Display_or_Table_Name;
        [Column("Display_or_Table_Name")]
        public string Display_or_Table_Name
        {
            get { return _Display_or_Table_Name; }
            set { _Display_or_Table_Name = value; MarkColumnModified("Display_or_Table_Name"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// The three name columns are plain strings and stay null on a new instance until they are
        /// set.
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
    }
}
