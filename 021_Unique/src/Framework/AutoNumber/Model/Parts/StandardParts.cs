/*
 * The standard mask parts. Each part's Parse turns its raw text into one piece of the number,
 * using the parse args, the settings and the date the number is made on. Each part's Validate
 * throws when that raw text cannot be parsed. TextPart and DatePart return their text or the
 * formatted date. JulianDatePart splits its raw text into a year format and a day of the year.
 * RandomPart draws digits from one generator shared by all its instances. Each FieldPart subclass
 * returns one value of ParseArgs, or empty when that value is null.
 */
using System;
using System.Globalization;

namespace Unique.Framework.AutoNumber.Model.Parts
{
    /// <summary>
    /// Fixed text; in the mask text it stands as itself, outside braces.
    /// </summary>
    public class TextPart : MaskPartBase
    {
        public const string PartKey = "TEXT";

        public TextPart() : base(PartKey, "Text", "Adds fixed text to the number.")
        {
            // A null mask part with requiresRawTextInput set means the user types the fixed text
            // instead of picking it.
            this.Options.Add(new Option("Fixed text", null, true));
        }

        public override string TextDescription
        {
            // Shows the text in quotes, e.g. Text "INV-", where the base shows the raw text in
            // parentheses and leaves it out when empty.
            get { return this.Label + " \"" + this.Text + "\""; }
        }

        public override string Parse(ParseArgs args, ParseSettings settings, DateTime activeDate)
        {
            return this.Text;
        }

        public override string MaskText()
        {
            // The mask text holds fixed text as itself, with no braces and no key, so only the raw
            // text is returned.
            return this.Text;
        }

        public override void Validate()
        {
            if (string.IsNullOrEmpty(this.Text)) throw new ApplicationException("A text part must have text.");
            // The base check then rejects '{' and '}', because those characters mark parts in the
            // mask text.
            base.Validate();
        }
    }

    /// <summary>
    /// The date the number is made on, in a date format (the raw text).
    /// </summary>
    public class DatePart : MaskPartBase
    {
        public const string PartKey = "DATE";

        public DatePart() : base(PartKey, "Date", "Adds the date the number is made on, in the chosen format.")
        {
            this.Options.Add(new Option("Year, month and day (yyyyMMdd)", "yyyyMMdd"));
            this.Options.Add(new Option("Short year, month and day (yyMMdd)", "yyMMdd"));
            this.Options.Add(new Option("Year and month (yyyyMM)", "yyyyMM"));
            this.Options.Add(new Option("Year (yyyy)", "yyyy"));
            this.Options.Add(new Option("Short year (yy)", "yy"));
            this.Options.Add(new Option("Month (MM)", "MM"));
            this.Options.Add(new Option("Day (dd)", "dd"));
        }

        public override string Parse(ParseArgs args, ParseSettings settings, DateTime activeDate)
        {
            // The invariant culture keeps the digits and separators the same on any server, e.g.
            // "yyyyMMdd" on 14 December 2026 gives "20261214".
            return activeDate.ToString(this.Text, CultureInfo.InvariantCulture);
        }

        public override void Validate()
        {
            if (string.IsNullOrEmpty(this.Text)) throw new ApplicationException("A date part must have a date format.");
            base.Validate();
        }
    }

    /// <summary>
    /// The Julian date the number is made on: the year ("yy" or "yyyy", or none) followed by the
    /// day of the year in three digits, e.g. "26348" for 14 December 2026 with "yyddd".
    /// </summary>
    public class JulianDatePart : MaskPartBase
    {
        public const string PartKey = "JULIAN";
        private const string DayOfYear = "ddd";

        public JulianDatePart() : base(PartKey, "Julian Date", "Adds the date the number is made on as year and day of the year.")
        {
            this.Options.Add(new Option("Short year and day of year (yyddd)", "yy" + DayOfYear));
            this.Options.Add(new Option("Year and day of year (yyyyddd)", "yyyy" + DayOfYear));
            this.Options.Add(new Option("Day of year (ddd)", DayOfYear));
        }

        public override string Parse(ParseArgs args, ParseSettings settings, DateTime activeDate)
        {
            // Drops the trailing "ddd" to get the year format: "yyyyddd" gives "yyyy", and "ddd"
            // gives an empty format, so no year is added.
            string yearFormat = this.Text.Substring(0, this.Text.Length - DayOfYear.Length);
            string year = yearFormat.Length == 0 ? string.Empty : activeDate.ToString(yearFormat, CultureInfo.InvariantCulture);
            // The day of the year is zero-padded to three digits, e.g. 1 February gives "032" and
            // 31 December gives "365" or "366".
            return year + activeDate.DayOfYear.ToString("000");
        }

        public override void Validate()
        {
            // Only the three exact forms offered as options pass, and the Parse split depends on
            // this. The base brace check is not called because these forms cannot contain braces.
            if (this.Text != "yy" + DayOfYear && this.Text != "yyyy" + DayOfYear && this.Text != DayOfYear)
                throw new ApplicationException("A Julian date part must be yyddd, yyyyddd or ddd.");
        }
    }

    /// <summary>
    /// Random digits; the raw text is how many. Left out when the args bypass random values.
    /// </summary>
    public class RandomPart : MaskPartBase
    {
        public const string PartKey = "RANDOM";
        /// <summary>
        /// A single generator serves every RandomPart, and the lock below is needed because Random
        /// is not thread-safe.
        /// </summary>
        private static readonly Random s_random = new Random();

        public RandomPart() : base(PartKey, "Random Number", "Adds random digits to the number.")
        {
            for (int digits = 2; digits <= 8; digits += 2)
                this.Options.Add(new Option(digits + " random digits", digits.ToString()));
        }

        public override string Parse(ParseArgs args, ParseSettings settings, DateTime activeDate)
        {
            // With the bypass set, the part adds nothing to the number, not even padding.
            if (args.BypassRandomValue) return string.Empty;
            int digits = int.Parse(this.Text);
            var text = new char[digits];
            lock (s_random)
            {
                // Each digit is '0' plus a value from 0 to 9, so the part may start with zeros,
                // e.g. "07".
                for (int i = 0; i < digits; i++) text[i] = (char)('0' + s_random.Next(10));
            }
            return new string(text);
        }

        public override void Validate()
        {
            int digits;
            // Accepts 1 to 9 digits, although the options offer only 2, 4, 6 and 8.
            if (!int.TryParse(this.Text, out digits) || digits < 1 || digits > 9)
                throw new ApplicationException("A random part must have 1 to 9 digits.");
        }
    }

    /// <summary>
    /// A value the number is made for, taken from the parse args.
    /// </summary>
    public abstract class FieldPart : MaskPartBase
    {
        protected FieldPart(string key, string label, string userHelpText) : base(key, label, userHelpText)
        {
        }

        protected abstract string FieldValue(ParseArgs args);

        public override string Parse(ParseArgs args, ParseSettings settings, DateTime activeDate)
        {
            // A null field value becomes empty, so a missing value adds nothing to the number.
            return this.FieldValue(args) ?? string.Empty;
        }
    }

    public class OrgPart : FieldPart
    {
        public const string PartKey = "ORG";

        public OrgPart() : base(PartKey, "Organization", "Adds the name of the organization the number is made for.")
        {
        }

        protected override string FieldValue(ParseArgs args)
        {
            // Returns the name exactly as the args hold it; this part does no lookup of its own.
            return args.OrgName;
        }
    }

    public class EquipmentNamePart : FieldPart
    {
        public const string PartKey = "EQUIPNAME";

        public EquipmentNamePart() : base(PartKey, "Equipment Name", "Adds the name of the equipment or service.")
        {
        }

        protected override string FieldValue(ParseArgs args)
        {
            return args.EquipmentServiceName;
        }
    }

    public class EquipmentItemSerialNumberPart : FieldPart
    {
        public const string PartKey = "EQUIPSERIAL";

        public EquipmentItemSerialNumberPart() : base(PartKey, "Equipment Serial Number", "Adds the serial number of the equipment item.")
        {
        }

        protected override string FieldValue(ParseArgs args)
        {
            return args.EquipmentSerialNumber;
        }
    }

    public class EquipmentItemPropertyIDPart : FieldPart
    {
        public const string PartKey = "EQUIPPROPERTYID";

        public EquipmentItemPropertyIDPart() : base(PartKey, "Equipment Property ID", "Adds the property identifier of the equipment item.")
        {
        }

        protected override string FieldValue(ParseArgs args)
        {
            return args.EquipmentPropertyIdentifier;
        }
    }
}
