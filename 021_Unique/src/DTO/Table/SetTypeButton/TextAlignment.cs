/*
 * Short-backed alignment codes, each a different power of two from 1 to 1024. No member is 0, so
 * default(TextAlignment) names nothing.
 */
namespace Unique.DTO.Table.SetTypeButton
{
	public enum TextAlignment:short
	{
		Middle						= 32,
		Left						= 16,
		Right						= 64,
		Top							= 2,
		Top_Left					= 1,
		Top_Right					= 4,
		Bottom						= 512,
		Bottom_Left					= 256,
		Bottom_Right				= 1024,
	}
}
