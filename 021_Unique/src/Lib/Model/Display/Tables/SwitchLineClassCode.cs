/*
 * Maps a row of the Switch_Line_Class_Code table: a generated key, a SwitchGUID, a Line_Class_Code
 * string, a ClassOfServiceGUID, a ClassOfRestrictionGUID and a Set_Name. Each setter stores its
 * value and marks its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name uses underscores, so it differs from the class name.
    /// </summary>
    [Serializable]
    [TableName("Switch_Line_Class_Code")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchLineClassCode : CairsDBRecord<SwitchLineClassCode>
    {
        /// <summary>
        /// AutoIncrement = false leaves key creation to code, so the constructor sets a new Guid
        /// through the property.
        /// </summary>
        public SwitchLineClassCode()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Line_Class_Code;
        [Column("Line_Class_Code")]
        public string Line_Class_Code
        {
            get { return _Line_Class_Code; }
            set { _Line_Class_Code = value; MarkColumnModified("Line_Class_Code"); }
        }

        /// <summary>
        /// Both GUID links are non-nullable, so every object holds a value for them even before one
        /// is assigned.
        /// </summary>
        private System.Guid _ClassOfServiceGUID;
        [Column("ClassOfServiceGUID")]
        public System.Guid ClassOfServiceGUID
        {
            get { return _ClassOfServiceGUID; }
            set { _ClassOfServiceGUID = value; MarkColumnModified("ClassOfServiceGUID"); }
        }

        private System.Guid _ClassOfRestrictionGUID;
        [Column("ClassOfRestrictionGUID")]
        public System.Guid ClassOfRestrictionGUID
        {
            get { return _ClassOfRestrictionGUID; }
            set { _ClassOfRestrictionGUID = value; MarkColumnModified("ClassOfRestrictionGUID"); }
        }

        /// <summary>
        /// Set_Name and Line_Class_Code are unchecked strings and may be null.
        /// </summary>
        private string _Set_Name;
        [Column("Set_Name")]
        public string Set_Name
        {
            get { return _Set_Name; }
            set { _Set_Name = value; MarkColumnModified("Set_Name"); }
        }
    }
}
