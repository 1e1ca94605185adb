using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SubscriberPasswordRequirements
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SubscriberPasswordRequirements")]
    [TableName("SubscriberPasswordRequirements")]
    [Unique.Lib.NPoco.PrimaryKey("ID")]
    [ExplicitColumns]
    public partial class DTOBasic : IDTOBase
    {
		/// <summary>
		/// Unique identifying ID for every subscriber account created.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("ID")]
		[Unique.Lib.NPoco.Column("ID")]
		public byte ID { get; set; }

		/// <summary>
		/// Minimum allow length of subscriber passwords. Default 8.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Minimum_Length")]
		[Unique.Lib.NPoco.Column("Minimum_Length")]
		public int MinimumLength	 { get; set; }

		/// <summary>
		/// Maximum allow length of subscriber passwords. Default 42.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Maximum_Length")]
		[Unique.Lib.NPoco.Column("Maximum_Length")]
		public int MaximumLength	 { get; set; }

		/// <summary>
		/// Space separated list of special characters to make up password requirements
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Special_Characters")]
		[Unique.Lib.NPoco.Column("Special_Characters")]
		public string SpecialCharacters	 { get; set; }

		/// <summary>
		/// Minimum of the number of special characters required within passwords. Default 1.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Number_Of_Special_Characters")]
		[Unique.Lib.NPoco.Column("Number_Of_Special_Characters")]
		public int NumberOfSpecialCharacters	 { get; set; }

		/// <summary>
		/// Minimum of the number of numbers required within passwords. Default 1.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Number_Of_Numeric_Characters")]
		[Unique.Lib.NPoco.Column("Number_Of_Numeric_Characters")]
		public int NumberOfNumericCharacters	 { get; set; }

		/// <summary>
		/// Minimum of the number of uppercase letters required within passwords. Default 1.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Number_Of_Uppercase_Letters")]
		[Unique.Lib.NPoco.Column("Number_Of_Uppercase_Letters")]
		public int NumberOfUppercaseLetters	 { get; set; }

		/// <summary>
		/// Minimum of the number of lowercase letters required within passwords. Default 1.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Number_Of_Lowercase_Letters")]
		[Unique.Lib.NPoco.Column("Number_Of_Lowercase_Letters")]
		public int NumberOfLowercaseLetters	 { get; set; }
		
        #region IExplicitDataMember Members

        /// <summary>
        /// Shallow copy. The byte, int and immutable string properties mean edits to the copy never
        /// reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return MemberwiseClone() as DTOBasic;  
        }

        #endregion
    }
    public partial class Compare
    {
        /// <summary>
        /// Compares all eight mapped columns and returns false at the first difference; a null
        /// argument throws. Unlike the GUID-keyed tables, the key compared first is the byte ID.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
			// ID is a byte, so the key range is 0 to 255, and this class does not implement
			// GUIDField.
			if (first.ID != second.ID) return false;
			if (first.MinimumLength != second.MinimumLength) return false;
			if (first.MaximumLength != second.MaximumLength) return false;
			// SpecialCharacters is compared as a whole string, ordinal and case-sensitive. The
			// same characters in a different order or with different spacing do not match, e.g. "!
			// @" against "@ !". Null matches only null.
			if (first.SpecialCharacters != second.SpecialCharacters) return false;
			if (first.NumberOfSpecialCharacters != second.NumberOfSpecialCharacters) return false;
			if (first.NumberOfNumericCharacters != second.NumberOfNumericCharacters) return false;
			if (first.NumberOfUppercaseLetters != second.NumberOfUppercaseLetters) return false;
			if (first.NumberOfLowercaseLetters != second.NumberOfLowercaseLetters) return false;
		return true;
        }
    }
}
