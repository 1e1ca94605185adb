/*
 * Maps one row of the ApplicationSecuritySettings table; the TableName attribute decides the
 * table, not the singular class name. The GUID key is created in the constructor. Most other
 * columns are nullable numbers, nullable flags or strings, so null stays distinct from zero or
 * false. Each setter writes its field and then calls MarkColumnModified with the column name.
 * Setters neither compare with the old value nor validate ranges, so assigning an unchanged value
 * still marks the column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ApplicationSecuritySettings")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ApplicationSecuritySetting : CairsDBRecord<ApplicationSecuritySetting>
    {
        public ApplicationSecuritySetting()
        {
            // This runs through the GUID setter, so a freshly built record already has GUID marked
            // as modified.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Application_Key;
        [Column("Application_Key")]
        public string Application_Key
        {
            get { return _Application_Key; }
            set { _Application_Key = value; MarkColumnModified("Application_Key"); }
        }

        private string _Application_Display_Name;
        [Column("Application_Display_Name")]
        public string Application_Display_Name
        {
            get { return _Application_Display_Name; }
            set { _Application_Display_Name = value; MarkColumnModified("Application_Display_Name"); }
        }

        /// <summary>
        /// Security_Configuration_Option is the only non-nullable numeric setting here, so an
        /// unassigned instance holds 0 instead of null.
        /// </summary>
        private byte _Security_Configuration_Option;
        [Column("Security_Configuration_Option")]
        public byte Security_Configuration_Option
        {
            get { return _Security_Configuration_Option; }
            set { _Security_Configuration_Option = value; MarkColumnModified("Security_Configuration_Option"); }
        }

        /// <summary>
        /// short? allows up to 32767, and null is a separate state from 0. Calling .Value on null
        /// throws InvalidOperationException, so read it with HasValue or GetValueOrDefault().
        /// </summary>
        private short? _Maximum_Invalid_Password_Attempts;
        [Column("Maximum_Invalid_Password_Attempts")]
        public short? Maximum_Invalid_Password_Attempts
        {
            get { return _Maximum_Invalid_Password_Attempts; }
            set { _Maximum_Invalid_Password_Attempts = value; MarkColumnModified("Maximum_Invalid_Password_Attempts"); }
        }

        /// <summary>
        /// Unlike its short? and byte? neighbours this is int?, so it can exceed 32767; both 1440
        /// and 100000 fit.
        /// </summary>
        private int? _Password_Attempt_Window_in_Minutes;
        [Column("Password_Attempt_Window_in_Minutes")]
        public int? Password_Attempt_Window_in_Minutes
        {
            get { return _Password_Attempt_Window_in_Minutes; }
            set { _Password_Attempt_Window_in_Minutes = value; MarkColumnModified("Password_Attempt_Window_in_Minutes"); }
        }

        /// <summary>
        /// The byte? minimums range from 0 to 255. A caller converting an int such as 256 with an
        /// unchecked cast would store 0.
        /// </summary>
        private byte? _Minimum_Password_Length;
        [Column("Minimum_Password_Length")]
        public byte? Minimum_Password_Length
        {
            get { return _Minimum_Password_Length; }
            set { _Minimum_Password_Length = value; MarkColumnModified("Minimum_Password_Length"); }
        }

        /// <summary>
        /// Nothing here compares the per-kind minimums (numeric, letters, upper case, lower case,
        /// symbols) with Minimum_Password_Length. For example, a length of 8 with 5 numeric
        /// characters and 5 letters is stored as assigned.
        /// </summary>
        private byte? _Minimum_Required_Numeric_Password_Characters;
        [Column("Minimum_Required_Numeric_Password_Characters")]
        public byte? Minimum_Required_Numeric_Password_Characters
        {
            get { return _Minimum_Required_Numeric_Password_Characters; }
            set { _Minimum_Required_Numeric_Password_Characters = value; MarkColumnModified("Minimum_Required_Numeric_Password_Characters"); }
        }

        private byte? _Minimum_Required_Password_Letters;
        [Column("Minimum_Required_Password_Letters")]
        public byte? Minimum_Required_Password_Letters
        {
            get { return _Minimum_Required_Password_Letters; }
            set { _Minimum_Required_Password_Letters = value; MarkColumnModified("Minimum_Required_Password_Letters"); }
        }

        private byte? _Minimum_Required_Upper_Case_Password_Letters;
        [Column("Minimum_Required_Upper_Case_Password_Letters")]
        public byte? Minimum_Required_Upper_Case_Password_Letters
        {
            get { return _Minimum_Required_Upper_Case_Password_Letters; }
            set { _Minimum_Required_Upper_Case_Password_Letters = value; MarkColumnModified("Minimum_Required_Upper_Case_Password_Letters"); }
        }

        private byte? _Minimum_Required_Lower_Case_Password_Letters;
        [Column("Minimum_Required_Lower_Case_Password_Letters")]
        public byte? Minimum_Required_Lower_Case_Password_Letters
        {
            get { return _Minimum_Required_Lower_Case_Password_Letters; }
            set { _Minimum_Required_Lower_Case_Password_Letters = value; MarkColumnModified("Minimum_Required_Lower_Case_Password_Letters"); }
        }

        private byte? _Minimum_Required_Password_Symbol_Characters;
        [Column("Minimum_Required_Password_Symbol_Characters")]
        public byte? Minimum_Required_Password_Symbol_Characters
        {
            get { return _Minimum_Required_Password_Symbol_Characters; }
            set { _Minimum_Required_Password_Symbol_Characters = value; MarkColumnModified("Minimum_Required_Password_Symbol_Characters"); }
        }

        /// <summary>
        /// Allowed_Password_Symbols is a free string, and the setter does not validate or
        /// deduplicate its characters.
        /// </summary>
        private string _Allowed_Password_Symbols;
        [Column("Allowed_Password_Symbols")]
        public string Allowed_Password_Symbols
        {
            get { return _Allowed_Password_Symbols; }
            set { _Allowed_Password_Symbols = value; MarkColumnModified("Allowed_Password_Symbols"); }
        }

        /// <summary>
        /// No parsing happens on assignment, so this class does not check whether
        /// Password_Strength_Regular_Expression is a valid pattern.
        /// </summary>
        private string _Password_Strength_Regular_Expression;
        [Column("Password_Strength_Regular_Expression")]
        public string Password_Strength_Regular_Expression
        {
            get { return _Password_Strength_Regular_Expression; }
            set { _Password_Strength_Regular_Expression = value; MarkColumnModified("Password_Strength_Regular_Expression"); }
        }

        private string _Password_Strength_Description;
        [Column("Password_Strength_Description")]
        public string Password_Strength_Description
        {
            get { return _Password_Strength_Description; }
            set { _Password_Strength_Description = value; MarkColumnModified("Password_Strength_Description"); }
        }

        private string _Additional_Password_Instructions;
        [Column("Additional_Password_Instructions")]
        public string Additional_Password_Instructions
        {
            get { return _Additional_Password_Instructions; }
            set { _Additional_Password_Instructions = value; MarkColumnModified("Additional_Password_Instructions"); }
        }

        /// <summary>
        /// These bool? flags have three states: true, false, or null for an unset column. A test
        /// such as == true treats null the same as false.
        /// </summary>
        private bool? _Allow_Password_Reset_By_Email;
        [Column("Allow_Password_Reset_By_Email")]
        public bool? Allow_Password_Reset_By_Email
        {
            get { return _Allow_Password_Reset_By_Email; }
            set { _Allow_Password_Reset_By_Email = value; MarkColumnModified("Allow_Password_Reset_By_Email"); }
        }

        private bool? _Require_Administrator_Approval_After_Registration;
        [Column("Require_Administrator_Approval_After_Registration")]
        public bool? Require_Administrator_Approval_After_Registration
        {
            get { return _Require_Administrator_Approval_After_Registration; }
            set { _Require_Administrator_Approval_After_Registration = value; MarkColumnModified("Require_Administrator_Approval_After_Registration"); }
        }

        private bool? _Allow_Remember_Password;
        [Column("Allow_Remember_Password")]
        public bool? Allow_Remember_Password
        {
            get { return _Allow_Remember_Password; }
            set { _Allow_Remember_Password = value; MarkColumnModified("Allow_Remember_Password"); }
        }

        /// <summary>
        /// Does_Password_Expire and Password_Expiration_Days are independent columns. Nothing here
        /// clears the day count when the flag is false or requires one when it is true.
        /// </summary>
        private bool? _Does_Password_Expire;
        [Column("Does_Password_Expire")]
        public bool? Does_Password_Expire
        {
            get { return _Does_Password_Expire; }
            set { _Does_Password_Expire = value; MarkColumnModified("Does_Password_Expire"); }
        }

        private short? _Password_Expiration_Days;
        [Column("Password_Expiration_Days")]
        public short? Password_Expiration_Days
        {
            get { return _Password_Expiration_Days; }
            set { _Password_Expiration_Days = value; MarkColumnModified("Password_Expiration_Days"); }
        }

        /// <summary>
        /// short? again caps this value at 32767.
        /// </summary>
        private short? _Minimum_Hours_Before_Next_Password_Change;
        [Column("Minimum_Hours_Before_Next_Password_Change")]
        public short? Minimum_Hours_Before_Next_Password_Change
        {
            get { return _Minimum_Hours_Before_Next_Password_Change; }
            set { _Minimum_Hours_Before_Next_Password_Change = value; MarkColumnModified("Minimum_Hours_Before_Next_Password_Change"); }
        }

        /// <summary>
        /// byte? keeps this count within 0 to 255, and null and 0 remain distinct as stored.
        /// </summary>
        private byte? _Require_Different_Password_than_Previous_Count;
        [Column("Require_Different_Password_than_Previous_Count")]
        public byte? Require_Different_Password_than_Previous_Count
        {
            get { return _Require_Different_Password_than_Previous_Count; }
            set { _Require_Different_Password_than_Previous_Count = value; MarkColumnModified("Require_Different_Password_than_Previous_Count"); }
        }

        /// <summary>
        /// This is the last mapped column. Adding a column needs a backing field, a Column
        /// attribute and a setter call with the same name, because ExplicitColumns limits mapping
        /// to attributed properties.
        /// </summary>
        private bool? _Use_Password_Restriction_List;
        [Column("Use_Password_Restriction_List")]
        public bool? Use_Password_Restriction_List
        {
            get { return _Use_Password_Restriction_List; }
            set { _Use_Password_Restriction_List = value; MarkColumnModified("Use_Password_Restriction_List"); }
        }
    }
}
