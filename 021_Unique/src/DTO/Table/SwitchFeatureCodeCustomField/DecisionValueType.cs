/*
 * Byte-sized kind of a custom field's decision value, 0 to 3.
 */
namespace Unique.DTO.Table.SwitchFeatureCodeCustomField
{
	public enum DecisionValueType : byte
	{
		Standard				= 0,
		Primary					= 1,
		Element					= 2,
		Password				= 3,
	}
}
