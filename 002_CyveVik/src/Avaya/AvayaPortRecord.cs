/*
 * Plain data holder for one port's board, channel, suffix and vintage values, all kept as strings
 * with no parsing or validation.
 */
namespace CyveVik.Avaya
{
	public class AvayaPortRecord
	{
		public string Port_Name { get; set; }
		public string Board_Number { get; set; }
		public string Board_Type { get; set; }
		public string Code { get; set; }
		public string Channel { get; set; }
		public string Suf1 { get; set; }
		public string Suf2 { get; set; }
		public string Vintage { get; set; }

		public AvayaPortRecord()
		{

		}
	}
}
