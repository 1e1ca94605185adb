/*
 * Maps a NumberPlanDataSync row, keyed by a GUID that the constructor sets to Guid.NewGuid()
 * because the key is declared with AutoIncrement off. The row belongs to a sync project through
 * SyncProjectGUID and holds two byte states and a status text. After that, each number plan
 * setting appears twice, once under its plain name and once with a _CAIRS suffix, and both members
 * of a pair share one type. Every column after Status is nullable, so a side left empty reads as
 * null rather than as a default value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NumberPlanDataSync")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NumberPlanDataSync : CairsDBRecord<NumberPlanDataSync>
    {
        /// <summary>
        /// Because the key is assigned through its setter, the GUID column is already marked
        /// modified when a new instance is returned.
        /// </summary>
        public NumberPlanDataSync()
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

        /// <summary>
        /// SyncProjectGUID is not nullable and the constructor does not set it, so it holds the
        /// default value until assigned.
        /// </summary>
        private System.Guid _SyncProjectGUID;
        [Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID
        {
            get { return _SyncProjectGUID; }
            set { _SyncProjectGUID = value; MarkColumnModified("SyncProjectGUID"); }
        }

        /// <summary>
        /// Processing_State and Record_State are plain bytes with no setter check, so any value
        /// from 0 to 255 is accepted.
        /// </summary>
        private byte _Processing_State;
        [Column("Processing_State")]
        public byte Processing_State
        {
            get { return _Processing_State; }
            set { _Processing_State = value; MarkColumnModified("Processing_State"); }
        }

        private byte _Record_State;
        [Column("Record_State")]
        public byte Record_State
        {
            get { return _Record_State; }
            set { _Record_State = value; MarkColumnModified("Record_State"); }
        }

        /// <summary>
        /// Status is free text and is stored as given, null included.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// NumberPlanMainGUID and its _CAIRS twin are separate nullable columns, and setting one
        /// never touches the other. When comparing them with ==, null against a value counts as
        /// different, while null against null counts as equal.
        /// </summary>
        private System.Guid? _NumberPlanMainGUID;
        [Column("NumberPlanMainGUID")]
        public System.Guid? NumberPlanMainGUID
        {
            get { return _NumberPlanMainGUID; }
            set { _NumberPlanMainGUID = value; MarkColumnModified("NumberPlanMainGUID"); }
        }

        private System.Guid? _NumberPlanMainGUID_CAIRS;
        [Column("NumberPlanMainGUID_CAIRS")]
        public System.Guid? NumberPlanMainGUID_CAIRS
        {
            get { return _NumberPlanMainGUID_CAIRS; }
            set { _NumberPlanMainGUID_CAIRS = value; MarkColumnModified("NumberPlanMainGUID_CAIRS"); }
        }

        /// <summary>
        /// No setter compares or copies between a plain column and its _CAIRS twin, so keeping the
        /// two in step, or apart, is left to the caller.
        /// </summary>
        private string _Number_Plan_Name;
        [Column("Number_Plan_Name")]
        public string Number_Plan_Name
        {
            get { return _Number_Plan_Name; }
            set { _Number_Plan_Name = value; MarkColumnModified("Number_Plan_Name"); }
        }

        private string _Number_Plan_Name_CAIRS;
        [Column("Number_Plan_Name_CAIRS")]
        public string Number_Plan_Name_CAIRS
        {
            get { return _Number_Plan_Name_CAIRS; }
            set { _Number_Plan_Name_CAIRS = value; MarkColumnModified("Number_Plan_Name_CAIRS"); }
        }

        /// <summary>
        /// Number_Plan_Type, Dial_Length and Months_Before_Reuse are nullable here but non-nullable
        /// in NumberPlanBySiteAndSwitch. Copying from that class into this one converts implicitly,
        /// while copying back needs .Value or a fallback such as Dial_Length ?? 0.
        /// </summary>
        private byte? _Number_Plan_Type;
        [Column("Number_Plan_Type")]
        public byte? Number_Plan_Type
        {
            get { return _Number_Plan_Type; }
            set { _Number_Plan_Type = value; MarkColumnModified("Number_Plan_Type"); }
        }

        private byte? _Number_Plan_Type_CAIRS;
        [Column("Number_Plan_Type_CAIRS")]
        public byte? Number_Plan_Type_CAIRS
        {
            get { return _Number_Plan_Type_CAIRS; }
            set { _Number_Plan_Type_CAIRS = value; MarkColumnModified("Number_Plan_Type_CAIRS"); }
        }

        private System.Guid? _PrimaryBillingSiteGUID;
        [Column("PrimaryBillingSiteGUID")]
        public System.Guid? PrimaryBillingSiteGUID
        {
            get { return _PrimaryBillingSiteGUID; }
            set { _PrimaryBillingSiteGUID = value; MarkColumnModified("PrimaryBillingSiteGUID"); }
        }

        private System.Guid? _PrimaryBillingSiteGUID_CAIRS;
        [Column("PrimaryBillingSiteGUID_CAIRS")]
        public System.Guid? PrimaryBillingSiteGUID_CAIRS
        {
            get { return _PrimaryBillingSiteGUID_CAIRS; }
            set { _PrimaryBillingSiteGUID_CAIRS = value; MarkColumnModified("PrimaryBillingSiteGUID_CAIRS"); }
        }

        /// <summary>
        /// Both dial length columns are byte?, so no value above 255 fits, and an unchecked cast
        /// from int wraps; for example (byte)260 gives 4.
        /// </summary>
        private byte? _Dial_Length;
        [Column("Dial_Length")]
        public byte? Dial_Length
        {
            get { return _Dial_Length; }
            set { _Dial_Length = value; MarkColumnModified("Dial_Length"); }
        }

        private byte? _Dial_Length_CAIRS;
        [Column("Dial_Length_CAIRS")]
        public byte? Dial_Length_CAIRS
        {
            get { return _Dial_Length_CAIRS; }
            set { _Dial_Length_CAIRS = value; MarkColumnModified("Dial_Length_CAIRS"); }
        }

        /// <summary>
        /// The code and mask pairs are strings, so leading zeros are kept; an empty string and null
        /// are different values, and neither setter turns one into the other.
        /// </summary>
        private string _Country_Code;
        [Column("Country_Code")]
        public string Country_Code
        {
            get { return _Country_Code; }
            set { _Country_Code = value; MarkColumnModified("Country_Code"); }
        }

        private string _Country_Code_CAIRS;
        [Column("Country_Code_CAIRS")]
        public string Country_Code_CAIRS
        {
            get { return _Country_Code_CAIRS; }
            set { _Country_Code_CAIRS = value; MarkColumnModified("Country_Code_CAIRS"); }
        }

        private string _Area_Code;
        [Column("Area_Code")]
        public string Area_Code
        {
            get { return _Area_Code; }
            set { _Area_Code = value; MarkColumnModified("Area_Code"); }
        }

        private string _Area_Code_CAIRS;
        [Column("Area_Code_CAIRS")]
        public string Area_Code_CAIRS
        {
            get { return _Area_Code_CAIRS; }
            set { _Area_Code_CAIRS = value; MarkColumnModified("Area_Code_CAIRS"); }
        }

        private string _Directory_Number_Mask;
        [Column("Directory_Number_Mask")]
        public string Directory_Number_Mask
        {
            get { return _Directory_Number_Mask; }
            set { _Directory_Number_Mask = value; MarkColumnModified("Directory_Number_Mask"); }
        }

        private string _Directory_Number_Mask_CAIRS;
        [Column("Directory_Number_Mask_CAIRS")]
        public string Directory_Number_Mask_CAIRS
        {
            get { return _Directory_Number_Mask_CAIRS; }
            set { _Directory_Number_Mask_CAIRS = value; MarkColumnModified("Directory_Number_Mask_CAIRS"); }
        }

        private string _DSN_Exchange;
        [Column("DSN_Exchange")]
        public string DSN_Exchange
        {
            get { return _DSN_Exchange; }
            set { _DSN_Exchange = value; MarkColumnModified("DSN_Exchange"); }
        }

        private string _DSN_Exchange_CAIRS;
        [Column("DSN_Exchange_CAIRS")]
        public string DSN_Exchange_CAIRS
        {
            get { return _DSN_Exchange_CAIRS; }
            set { _DSN_Exchange_CAIRS = value; MarkColumnModified("DSN_Exchange_CAIRS"); }
        }

        /// <summary>
        /// Months_Before_Reuse and its twin are int?, so each can hold null, zero or a negative
        /// number without any setter check.
        /// </summary>
        private int? _Months_Before_Reuse;
        [Column("Months_Before_Reuse")]
        public int? Months_Before_Reuse
        {
            get { return _Months_Before_Reuse; }
            set { _Months_Before_Reuse = value; MarkColumnModified("Months_Before_Reuse"); }
        }

        private int? _Months_Before_Reuse_CAIRS;
        [Column("Months_Before_Reuse_CAIRS")]
        public int? Months_Before_Reuse_CAIRS
        {
            get { return _Months_Before_Reuse_CAIRS; }
            set { _Months_Before_Reuse_CAIRS = value; MarkColumnModified("Months_Before_Reuse_CAIRS"); }
        }

        /// <summary>
        /// Official is bool? here, so unlike NumberPlanBySiteAndSwitch it can tell an unset value
        /// (null) from false; a plain bool target needs Official ?? false or similar.
        /// </summary>
        private bool? _Official;
        [Column("Official")]
        public bool? Official
        {
            get { return _Official; }
            set { _Official = value; MarkColumnModified("Official"); }
        }

        private bool? _Official_CAIRS;
        [Column("Official_CAIRS")]
        public bool? Official_CAIRS
        {
            get { return _Official_CAIRS; }
            set { _Official_CAIRS = value; MarkColumnModified("Official_CAIRS"); }
        }

        /// <summary>
        /// The suffix rule applies to every setting, including one whose name already contains the
        /// word, which gives Cairs_Prefix_CAIRS as the twin of Cairs_Prefix.
        /// </summary>
        private string _Cairs_Prefix;
        [Column("Cairs_Prefix")]
        public string Cairs_Prefix
        {
            get { return _Cairs_Prefix; }
            set { _Cairs_Prefix = value; MarkColumnModified("Cairs_Prefix"); }
        }

        private string _Cairs_Prefix_CAIRS;
        [Column("Cairs_Prefix_CAIRS")]
        public string Cairs_Prefix_CAIRS
        {
            get { return _Cairs_Prefix_CAIRS; }
            set { _Cairs_Prefix_CAIRS = value; MarkColumnModified("Cairs_Prefix_CAIRS"); }
        }

        private string _Switch_Prefix;
        [Column("Switch_Prefix")]
        public string Switch_Prefix
        {
            get { return _Switch_Prefix; }
            set { _Switch_Prefix = value; MarkColumnModified("Switch_Prefix"); }
        }

        private string _Switch_Prefix_CAIRS;
        [Column("Switch_Prefix_CAIRS")]
        public string Switch_Prefix_CAIRS
        {
            get { return _Switch_Prefix_CAIRS; }
            set { _Switch_Prefix_CAIRS = value; MarkColumnModified("Switch_Prefix_CAIRS"); }
        }

        /// <summary>
        /// Base_Digits is nullable both here and in NumberPlanBySiteAndSwitch, so it copies across
        /// in either direction without a conversion.
        /// </summary>
        private byte? _Base_Digits;
        [Column("Base_Digits")]
        public byte? Base_Digits
        {
            get { return _Base_Digits; }
            set { _Base_Digits = value; MarkColumnModified("Base_Digits"); }
        }

        private byte? _Base_Digits_CAIRS;
        [Column("Base_Digits_CAIRS")]
        public byte? Base_Digits_CAIRS
        {
            get { return _Base_Digits_CAIRS; }
            set { _Base_Digits_CAIRS = value; MarkColumnModified("Base_Digits_CAIRS"); }
        }

        /// <summary>
        /// The 911 prefix pair, like the other prefixes, is stored as text with no check on length
        /// or digits.
        /// </summary>
        private string _Interface_911_Prefix;
        [Column("Interface_911_Prefix")]
        public string Interface_911_Prefix
        {
            get { return _Interface_911_Prefix; }
            set { _Interface_911_Prefix = value; MarkColumnModified("Interface_911_Prefix"); }
        }

        private string _Interface_911_Prefix_CAIRS;
        [Column("Interface_911_Prefix_CAIRS")]
        public string Interface_911_Prefix_CAIRS
        {
            get { return _Interface_911_Prefix_CAIRS; }
            set { _Interface_911_Prefix_CAIRS = value; MarkColumnModified("Interface_911_Prefix_CAIRS"); }
        }

        /// <summary>
        /// Standard_Directory_Link_Option is byte? here but byte in NumberPlanBySiteAndSwitch, so
        /// copying into the non-nullable form first requires a chosen value in place of null.
        /// </summary>
        private byte? _Standard_Directory_Link_Option;
        [Column("Standard_Directory_Link_Option")]
        public byte? Standard_Directory_Link_Option
        {
            get { return _Standard_Directory_Link_Option; }
            set { _Standard_Directory_Link_Option = value; MarkColumnModified("Standard_Directory_Link_Option"); }
        }

        private byte? _Standard_Directory_Link_Option_CAIRS;
        [Column("Standard_Directory_Link_Option_CAIRS")]
        public byte? Standard_Directory_Link_Option_CAIRS
        {
            get { return _Standard_Directory_Link_Option_CAIRS; }
            set { _Standard_Directory_Link_Option_CAIRS = value; MarkColumnModified("Standard_Directory_Link_Option_CAIRS"); }
        }

        /// <summary>
        /// Adding a plan setting to this class takes both a plain and a _CAIRS property, each with
        /// its own field, Column name and matching MarkColumnModified string.
        /// </summary>
        private string _Standard_Directory_Prefix;
        [Column("Standard_Directory_Prefix")]
        public string Standard_Directory_Prefix
        {
            get { return _Standard_Directory_Prefix; }
            set { _Standard_Directory_Prefix = value; MarkColumnModified("Standard_Directory_Prefix"); }
        }

        private string _Standard_Directory_Prefix_CAIRS;
        [Column("Standard_Directory_Prefix_CAIRS")]
        public string Standard_Directory_Prefix_CAIRS
        {
            get { return _Standard_Directory_Prefix_CAIRS; }
            set { _Standard_Directory_Prefix_CAIRS = value; MarkColumnModified("Standard_Directory_Prefix_CAIRS"); }
        }
    }
}
