/*
 * Maps rows of NumberPlanBySiteAndSwitch, pairing optional site and switch GUIDs with a full set
 * of number plan settings. These cover name, type, billing site, dial length, country and area
 * codes, mask, prefixes, reuse period and flags. Unlike the keyed records it declares no
 * PrimaryKey attribute and has no constructor, so its GUID column is an ordinary mapped value that
 * stays at its default until assigned. Each setter stores the value and then reports the column
 * name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NumberPlanBySiteAndSwitch")]
    [ExplicitColumns]
    [DisplayModel]
    public class NumberPlanBySiteAndSwitch : CairsDBRecord<NumberPlanBySiteAndSwitch>
    {
        /// <summary>
        /// SiteGUID and SwitchGUID are nullable, so a row may carry neither, either or both.
        /// Matching code must treat null as its own case; for example, SiteGUID == someGuid is
        /// false when SiteGUID is null.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// GUID comes after the site and switch columns and is not declared a key, so nothing in
        /// this class treats it as the row identity.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Number_Plan_Name;
        [Column("Number_Plan_Name")]
        public string Number_Plan_Name
        {
            get { return _Number_Plan_Name; }
            set { _Number_Plan_Name = value; MarkColumnModified("Number_Plan_Name"); }
        }

        /// <summary>
        /// Number_Plan_Type, Dial_Length and Standard_Directory_Link_Option are bytes with no
        /// setter check, so any value from 0 to 255 is accepted and stored.
        /// </summary>
        private byte _Number_Plan_Type;
        [Column("Number_Plan_Type")]
        public byte Number_Plan_Type
        {
            get { return _Number_Plan_Type; }
            set { _Number_Plan_Type = value; MarkColumnModified("Number_Plan_Type"); }
        }

        private System.Guid? _PrimaryBillingSiteGUID;
        [Column("PrimaryBillingSiteGUID")]
        public System.Guid? PrimaryBillingSiteGUID
        {
            get { return _PrimaryBillingSiteGUID; }
            set { _PrimaryBillingSiteGUID = value; MarkColumnModified("PrimaryBillingSiteGUID"); }
        }

        private byte _Dial_Length;
        [Column("Dial_Length")]
        public byte Dial_Length
        {
            get { return _Dial_Length; }
            set { _Dial_Length = value; MarkColumnModified("Dial_Length"); }
        }

        /// <summary>
        /// Country_Code and Area_Code are strings rather than numbers, so a code such as "001"
        /// keeps its leading zeros.
        /// </summary>
        private string _Country_Code;
        [Column("Country_Code")]
        public string Country_Code
        {
            get { return _Country_Code; }
            set { _Country_Code = value; MarkColumnModified("Country_Code"); }
        }

        private string _Area_Code;
        [Column("Area_Code")]
        public string Area_Code
        {
            get { return _Area_Code; }
            set { _Area_Code = value; MarkColumnModified("Area_Code"); }
        }

        private string _Directory_Number_Mask;
        [Column("Directory_Number_Mask")]
        public string Directory_Number_Mask
        {
            get { return _Directory_Number_Mask; }
            set { _Directory_Number_Mask = value; MarkColumnModified("Directory_Number_Mask"); }
        }

        private string _DSN_Exchange;
        [Column("DSN_Exchange")]
        public string DSN_Exchange
        {
            get { return _DSN_Exchange; }
            set { _DSN_Exchange = value; MarkColumnModified("DSN_Exchange"); }
        }

        /// <summary>
        /// Months_Before_Reuse is an int with no range check in the setter, so zero or a negative
        /// value is stored as given.
        /// </summary>
        private int _Months_Before_Reuse;
        [Column("Months_Before_Reuse")]
        public int Months_Before_Reuse
        {
            get { return _Months_Before_Reuse; }
            set { _Months_Before_Reuse = value; MarkColumnModified("Months_Before_Reuse"); }
        }

        /// <summary>
        /// Official is a plain bool here, so once read, false and a value that was never set look
        /// the same.
        /// </summary>
        private bool _Official;
        [Column("Official")]
        public bool Official
        {
            get { return _Official; }
            set { _Official = value; MarkColumnModified("Official"); }
        }

        private string _Cairs_Prefix;
        [Column("Cairs_Prefix")]
        public string Cairs_Prefix
        {
            get { return _Cairs_Prefix; }
            set { _Cairs_Prefix = value; MarkColumnModified("Cairs_Prefix"); }
        }

        private string _Switch_Prefix;
        [Column("Switch_Prefix")]
        public string Switch_Prefix
        {
            get { return _Switch_Prefix; }
            set { _Switch_Prefix = value; MarkColumnModified("Switch_Prefix"); }
        }

        /// <summary>
        /// Base_Digits is the only nullable numeric column in this class, so read it with HasValue
        /// or ?? before using it in arithmetic.
        /// </summary>
        private byte? _Base_Digits;
        [Column("Base_Digits")]
        public byte? Base_Digits
        {
            get { return _Base_Digits; }
            set { _Base_Digits = value; MarkColumnModified("Base_Digits"); }
        }

        private string _Interface_911_Prefix;
        [Column("Interface_911_Prefix")]
        public string Interface_911_Prefix
        {
            get { return _Interface_911_Prefix; }
            set { _Interface_911_Prefix = value; MarkColumnModified("Interface_911_Prefix"); }
        }

        private byte _Standard_Directory_Link_Option;
        [Column("Standard_Directory_Link_Option")]
        public byte Standard_Directory_Link_Option
        {
            get { return _Standard_Directory_Link_Option; }
            set { _Standard_Directory_Link_Option = value; MarkColumnModified("Standard_Directory_Link_Option"); }
        }

        /// <summary>
        /// Standard_Directory_Prefix, like the other prefix strings, is stored untrimmed and
        /// unchecked.
        /// </summary>
        private string _Standard_Directory_Prefix;
        [Column("Standard_Directory_Prefix")]
        public string Standard_Directory_Prefix
        {
            get { return _Standard_Directory_Prefix; }
            set { _Standard_Directory_Prefix = value; MarkColumnModified("Standard_Directory_Prefix"); }
        }
    }
}
