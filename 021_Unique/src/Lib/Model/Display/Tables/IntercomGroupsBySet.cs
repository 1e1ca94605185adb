/*
 * Maps rows of IntercomGroupsBySet, pairing a GUID with a button number, an intercom name and an
 * intercom address. It has no PrimaryKey attribute or constructor, so no key is created on a new
 * instance.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("IntercomGroupsBySet")]
    [ExplicitColumns]
    [DisplayModel]
    public class IntercomGroupsBySet : CairsDBRecord<IntercomGroupsBySet>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Button_Number is a byte like the one in IntercomGroupMemberView, limited to 0 to 255 and
        /// starting at 0.
        /// </summary>
        private byte _Button_Number;
        [Column("Button_Number")]
        public byte Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _Intercom_Name;
        [Column("Intercom_Name")]
        public string Intercom_Name
        {
            get { return _Intercom_Name; }
            set { _Intercom_Name = value; MarkColumnModified("Intercom_Name"); }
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
