/*
 * Maps rows of IntercomGroupMemberView, combining a member GUID and group link with a directory
 * number, a button number, a group name and an intercom address. It has no PrimaryKey attribute
 * and no constructor, so GUID is not generated here and stays at the default Guid until a row is
 * loaded or a caller sets it. Setters still report changes through MarkColumnModified, like the
 * keyed classes.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("IntercomGroupMemberView")]
    [ExplicitColumns]
    [DisplayModel]
    public class IntercomGroupMemberView : CairsDBRecord<IntercomGroupMemberView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _IntercomGroupGUID;
        [Column("IntercomGroupGUID")]
        public System.Guid IntercomGroupGUID
        {
            get { return _IntercomGroupGUID; }
            set { _IntercomGroupGUID = value; MarkColumnModified("IntercomGroupGUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// Button_Number is a byte, so it holds 0 to 255 and starts at 0.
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

        private string _Intercom_Address;
        [Column("Intercom_Address")]
        public string Intercom_Address
        {
            get { return _Intercom_Address; }
            set { _Intercom_Address = value; MarkColumnModified("Intercom_Address"); }
        }
    }
}
