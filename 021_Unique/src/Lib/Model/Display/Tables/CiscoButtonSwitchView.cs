/*
 * Maps rows of CiscoButtonSwitchView, each of which puts a button number and a phone alongside a
 * switch and an optional CUCM Guid. No PrimaryKey attribute or constructor is declared, so GUID
 * holds whatever the query or caller supplies.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoButtonSwitchView")]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoButtonSwitchView : CairsDBRecord<CiscoButtonSwitchView>
    {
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

        /// <summary>
        /// The only nullable column in this class, so a row with no CUCM link reads as null instead
        /// of a Guid.
        /// </summary>
        private System.Guid? _CUCMGUID;
        [Column("CUCMGUID")]
        public System.Guid? CUCMGUID
        {
            get { return _CUCMGUID; }
            set { _CUCMGUID = value; MarkColumnModified("CUCMGUID"); }
        }

        /// <summary>
        /// Uses the same Button_Number column name and int type as CiscoButton.
        /// </summary>
        private int _Button_Number;
        [Column("Button_Number")]
        public int Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        /// <summary>
        /// Non-nullable, unlike CUCMGUID.
        /// </summary>
        private System.Guid _CiscoPhoneGUID;
        [Column("CiscoPhoneGUID")]
        public System.Guid CiscoPhoneGUID
        {
            get { return _CiscoPhoneGUID; }
            set { _CiscoPhoneGUID = value; MarkColumnModified("CiscoPhoneGUID"); }
        }
    }
}
