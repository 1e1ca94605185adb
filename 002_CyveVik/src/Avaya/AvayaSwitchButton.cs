/*
 * Holds one button assignment of a station record: group heading, number, label and options.
 * GetNewButton builds one from text and returns null when the number does not parse as an integer.
 */
namespace CyveVik.Avaya
{
    public class AvayaSwitchButton
    {
        public string ButtonGroupType { get; set; }
        public int ButtonNumber { get; set; }
        public string ButtonText { get; set; }
        public string ButtonOptions { get; set; }

        internal static AvayaSwitchButton GetNewButton(string btnText, string btn, string detail, string btnGroup)
        {
            if (!int.TryParse(btn, out int btnNumber))
            {
                return null;
            }
            return new AvayaSwitchButton { ButtonText = btnText, ButtonGroupType = btnGroup, ButtonNumber = btnNumber, ButtonOptions = detail };
        }
    }
}
