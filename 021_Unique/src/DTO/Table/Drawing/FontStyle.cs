/*
 * Font style bits 1, 2, 4 and 8; Bold plus Italic combine to 3.
 */
namespace Unique.DTO.Table.Drawing
{
	public enum FontStyle : int
	{
		Regular = 0,
		Bold = 1,
		Italic = 2,
		Underline = 4,
		Strikeout = 8,
	}
}
