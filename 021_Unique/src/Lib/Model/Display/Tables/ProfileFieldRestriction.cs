/*
 * Maps a ProfileFieldRestriction row that holds, for one profile GUID, a table name and a field
 * name plus four restriction flags. The class declares no PrimaryKey attribute and no constructor,
 * so it generates no GUID and names no key column of its own. Each setter reports its column
 * through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With ExplicitColumns, only properties that carry a Column attribute are mapped, so any
    /// helper property added without one stays out of the row mapping.
    /// </summary>
    [Serializable]
    [TableName("ProfileFieldRestriction")]
    [ExplicitColumns]
    [DisplayModel]
    public class ProfileFieldRestriction : CairsDBRecord<ProfileFieldRestriction>
    {
        private System.Guid _ProfileGUID;
        [Column("ProfileGUID")]
        public System.Guid ProfileGUID
        {
            get { return _ProfileGUID; }
            set { _ProfileGUID = value; MarkColumnModified("ProfileGUID"); }
        }

        /// <summary>
        /// These column names use underscores (Table_Name, Field_Name), while ProfileFieldRequired
        /// uses TableName and FieldName, so the two classes do not share column names.
        /// </summary>
        private string _Table_Name;
        [Column("Table_Name")]
        public string Table_Name
        {
            get { return _Table_Name; }
            set { _Table_Name = value; MarkColumnModified("Table_Name"); }
        }

        private string _Field_Name;
        [Column("Field_Name")]
        public string Field_Name
        {
            get { return _Field_Name; }
            set { _Field_Name = value; MarkColumnModified("Field_Name"); }
        }

        /// <summary>
        /// All four bool flags start false on a new instance and stay off until one is assigned.
        /// </summary>
        private bool _Restrict_Global_Changing;
        [Column("Restrict_Global_Changing")]
        public bool Restrict_Global_Changing
        {
            get { return _Restrict_Global_Changing; }
            set { _Restrict_Global_Changing = value; MarkColumnModified("Restrict_Global_Changing"); }
        }

        private bool _Restrict_Order_Changing;
        [Column("Restrict_Order_Changing")]
        public bool Restrict_Order_Changing
        {
            get { return _Restrict_Order_Changing; }
            set { _Restrict_Order_Changing = value; MarkColumnModified("Restrict_Order_Changing"); }
        }

        private bool _Restrict_Order_Viewing;
        [Column("Restrict_Order_Viewing")]
        public bool Restrict_Order_Viewing
        {
            get { return _Restrict_Order_Viewing; }
            set { _Restrict_Order_Viewing = value; MarkColumnModified("Restrict_Order_Viewing"); }
        }

        private bool _Restrict_Reporting;
        [Column("Restrict_Reporting")]
        public bool Restrict_Reporting
        {
            get { return _Restrict_Reporting; }
            set { _Restrict_Reporting = value; MarkColumnModified("Restrict_Reporting"); }
        }
    }
}
