/*
 * Maps rows of the CALTETIXSetTypeOrUserAgent table: an identifier string, a description, two int
 * type codes, an optional SetTypeGUID and a Disabled flag. As in the other tables, the constructor
 * assigns a fresh key through the GUID setter, and each setter reports its column name to
 * MarkColumnModified. It has no SwitchGUID column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXSetTypeOrUserAgent")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXSetTypeOrUserAgent : CairsDBRecord<CALTETIXSetTypeOrUserAgent>
    {
        public CALTETIXSetTypeOrUserAgent()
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

        private string _CALTETIX_Set_Type_or_User_Agent_ID;
        /// <summary>
        /// This ID is text and separate from the Guid key, and nothing in the class keeps it
        /// unique.
        /// </summary>
        [Column("CALTETIX_Set_Type_or_User_Agent_ID")]
        public string CALTETIX_Set_Type_or_User_Agent_ID
        {
            get { return _CALTETIX_Set_Type_or_User_Agent_ID; }
            set { _CALTETIX_Set_Type_or_User_Agent_ID = value; MarkColumnModified("CALTETIX_Set_Type_or_User_Agent_ID"); }
        }

        private string _CALTETIX_Set_Type_or_User_Agent_Description;
        [Column("CALTETIX_Set_Type_or_User_Agent_Description")]
        public string CALTETIX_Set_Type_or_User_Agent_Description
        {
            get { return _CALTETIX_Set_Type_or_User_Agent_Description; }
            set { _CALTETIX_Set_Type_or_User_Agent_Description = value; MarkColumnModified("CALTETIX_Set_Type_or_User_Agent_Description"); }
        }

        private int _CALTETIX_End_Point_Type;
        /// <summary>
        /// Both type codes are ints that the setters store without checks, so any int is kept as
        /// given.
        /// </summary>
        [Column("CALTETIX_End_Point_Type")]
        public int CALTETIX_End_Point_Type
        {
            get { return _CALTETIX_End_Point_Type; }
            set { _CALTETIX_End_Point_Type = value; MarkColumnModified("CALTETIX_End_Point_Type"); }
        }

        private int _CALTETIX_Device_or_Board_Type;
        [Column("CALTETIX_Device_or_Board_Type")]
        public int CALTETIX_Device_or_Board_Type
        {
            get { return _CALTETIX_Device_or_Board_Type; }
            set { _CALTETIX_Device_or_Board_Type = value; MarkColumnModified("CALTETIX_Device_or_Board_Type"); }
        }

        private System.Guid? _SetTypeGUID;
        /// <summary>
        /// Nullable, so a row can lack this link; CALTETIXDevice.CALTETIXSetTypeGUID is also Guid?,
        /// so values pass between them without conversion.
        /// </summary>
        [Column("SetTypeGUID")]
        public System.Guid? SetTypeGUID
        {
            get { return _SetTypeGUID; }
            set { _SetTypeGUID = value; MarkColumnModified("SetTypeGUID"); }
        }

        private bool _Disabled;
        /// <summary>
        /// A plain flag: setting it does not remove the row, and a new instance starts with it
        /// false.
        /// </summary>
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }
    }
}
