/*
 * Choices for a 911 template: a row's change state, the output format, the input data source and a
 * NENA status code.
 */
namespace Unique.DTO.Table.Template911
{
	public enum ChargeType
	{
		Unmodified				= 0,
		Changed					= 1,
		Deleted					= 2,
		Inserted				= 3
	}

	/// <summary>
	/// The values are 1, 3 and 4, so 0 and 2 name nothing and default(Format911) has no name.
	/// </summary>
	public enum Format911 : byte
	{
		NENA					= 1,
		XML						= 3,
		CSV						= 4
	}

	public enum InputDataSource
	{
		All_Phones_Standard		= 0,
		Emergency_Response_Location		= 1
	}

	public enum NENAStatus : byte
	{
		I						= 0,
		C						= 1,
		None					= 2
	}
}
