/*
 * Describes the special field "Product ID-Release". Its pattern captures the text between the
 * label and the cursor jump to row 4, column 47. The parser strips ESC characters and two fixed
 * cursor sequences from that text.
 */
using System.Text.RegularExpressions;

namespace CyveVik.Avaya
{
    public class ProductIdReleaseField : SpecialFieldAttribute
    {
        public override string FieldNameInSwitch
        {
            get { return "Product ID-Release"; }
        }

        public override string FieldValueSpecialFieldPattern
        {
            get
            {
                return @"\e\[4;2HProduct\sID-Release:\s\e(?<VALUE>.*)\e\[4;47H";
            }
        }

        protected override string ParseValueStringAsNeeded(Group val)
        {
            // A null group gives null; otherwise the removals turn the screen cells into one plain
            // string.
            return val?.Value.Replace("\x1b", string.Empty).Replace("[4;22H", string.Empty).Replace("[4;33H", string.Empty);
        }
    }
}
