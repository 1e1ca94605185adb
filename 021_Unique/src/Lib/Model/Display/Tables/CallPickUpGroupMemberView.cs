/*
 * Holds one row read from CallPickUpGroupMemberView, combining a directory number, button number,
 * group name and CPU_Options with the member GUID and its group GUID. No primary key is declared
 * and no constructor runs, so GUID stays Guid.Empty until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CallPickUpGroupMemberView")]
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickUpGroupMemberView : CairsDBRecord<CallPickUpGroupMemberView>
    {
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// Button_Number is a non-nullable byte here, 0 by default, whereas
        /// CallPickupGroupMemberDetail holds the same column as a nullable byte.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _Group_Name;
        [Column("Group_Name")]
        public string Group_Name
        {
            get { return _Group_Name; }
            set { _Group_Name = value; MarkColumnModified("Group_Name"); }
        }

        private string _CPU_Options;
        [Column("CPU_Options")]
        public string CPU_Options
        {
            get { return _CPU_Options; }
            set { _CPU_Options = value; MarkColumnModified("CPU_Options"); }
        }
    

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The column is spelled CallPickupGroupGUID with a lowercase u, unlike CallPickUpGroupGUID
        /// on other types here; the Column attribute and the MarkColumnModified call both use this
        /// same spelling.
        /// </summary>
        private System.Guid _CallPickupGroupGUID;
        [Column("CallPickupGroupGUID")]
        public System.Guid CallPickupGroupGUID
        {
            get { return _CallPickupGroupGUID; }
            set { _CallPickupGroupGUID = value; MarkColumnModified("CallPickupGroupGUID"); }
        }
}
}
