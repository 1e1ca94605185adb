/*
 * Maps rows of the CALTETIXEmergencyGroup table, each tied to a switch by SwitchGUID and holding a
 * name, a number and a caller ID as text. It follows the same pattern as the other table classes:
 * a private field per column, and a setter that stores the value and then calls MarkColumnModified
 * with the column's name, which must stay in step with the Column attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXEmergencyGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXEmergencyGroup : CairsDBRecord<CALTETIXEmergencyGroup>
    {
        /// <summary>
        /// Creates the key in code, because the PrimaryKey attribute sets AutoIncrement to false.
        /// </summary>
        public CALTETIXEmergencyGroup()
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

        private string _CALTETIX_Emergency_Group_Name;
        [Column("CALTETIX_Emergency_Group_Name")]
        public string CALTETIX_Emergency_Group_Name
        {
            get { return _CALTETIX_Emergency_Group_Name; }
            set { _CALTETIX_Emergency_Group_Name = value; MarkColumnModified("CALTETIX_Emergency_Group_Name"); }
        }

        private string _CALTETIX_Emergency_Group_Number;
        /// <summary>
        /// Kept as a string, so the number is stored exactly as given, including leading zeros or
        /// symbols, with no numeric parsing.
        /// </summary>
        [Column("CALTETIX_Emergency_Group_Number")]
        public string CALTETIX_Emergency_Group_Number
        {
            get { return _CALTETIX_Emergency_Group_Number; }
            set { _CALTETIX_Emergency_Group_Number = value; MarkColumnModified("CALTETIX_Emergency_Group_Number"); }
        }

        private string _CALTETIX_Emergency_Group_CallerId;
        /// <summary>
        /// Also plain text with no format check in the setter.
        /// </summary>
        [Column("CALTETIX_Emergency_Group_CallerId")]
        public string CALTETIX_Emergency_Group_CallerId
        {
            get { return _CALTETIX_Emergency_Group_CallerId; }
            set { _CALTETIX_Emergency_Group_CallerId = value; MarkColumnModified("CALTETIX_Emergency_Group_CallerId"); }
        }
    }
}
