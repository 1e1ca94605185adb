using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SubscriberPasswordRequirements
{
public partial class SchemaDef
{
	/// <summary>
	/// Must equal the TableName attribute and SchemaName.TableOrViewName(). Unlike the other tables
	/// here, the key column is "ID", not "GUID". Each Fd constant must equal the Column attribute
	/// on the matching DTOBasic property.
	/// </summary>
	public const string TableOrViewName = "SubscriberPasswordRequirements";
	
	/// <summary>
	/// Unique identifying ID for every subscriber account created.
	/// </summary>
	public const string FdID = "ID";

	/// <summary>
	/// Minimum allow length of subscriber passwords. Default 8.
	/// </summary>
	public const string FdMinimumLength = "Minimum_Length";

	/// <summary>
	/// Maximum allow length of subscriber passwords. Default 42.
	/// </summary>
	public const string FdMaximumLength = "Maximum_Length";

	/// <summary>
	/// Space separated list of special characters to make up password requirements
	/// </summary>
	public const string FdSpecialCharacters = "Special_Characters";

	/// <summary>
	/// Minimum of the number of special characters required within passwords. Default 1.
	/// </summary>
	public const string FdNumberOfSpecialCharacters = "Number_Of_Special_Characters";

	/// <summary>
	/// Minimum of the number of numbers required within passwords. Default 1.
	/// </summary>
	public const string FdNumberOfNumericCharacters = "Number_Of_Numeric_Characters";

	/// <summary>
	/// Minimum of the number of uppercase letters required within passwords. Default 1.
	/// </summary>
	public const string FdNumberOfUppercaseLetters = "Number_Of_Uppercase_Letters";

	/// <summary>
	/// Minimum of the number of lowercase letters required within passwords. Default 1.
	/// </summary>
	public const string FdNumberOfLowercaseLetters = "Number_Of_Lowercase_Letters";
}
}
