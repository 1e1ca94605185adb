/*
 * Turns a mask string into checked items and applies them to a value. TranslateMask splits the
 * mask with SplitOutsideParentheses and checks each item's code and parameter count against the
 * shared Definitions table. ApplyMask then runs ApplyItem on each item in turn, feeding each
 * result into the next. The same Definitions feed BuildMaskHelp, the help DataTable and the
 * parsing, so adding a row there makes a code visible and parseable at once. ApplyItem expects
 * items that went through TranslateMask, because it reads numeric parameters with int.Parse and
 * indexes parameters without checking how many there are.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text;

namespace Unique.Framework.DataMask
{
    /// <summary>
    /// Column masks of the import templates. A mask is a list of items separated by commas, each
    /// a code with its parameters in parentheses, applied left to right: "TRIM,LEFT(3)" trims the
    /// value, then keeps its first 3 characters. Codes are not case sensitive.
    /// </summary>
    public class MaskDropdown
    {
        /// <summary>
        /// Items and parameters share the comma. SplitOutsideParentheses only splits at depth 0, so
        /// "REPLACE(a,b),TRIM" still gives two items and the inner comma separates the parameters.
        /// </summary>
        public const string DefaultItemSeparator = ",";
        public const string DefaultParameterSeparator = ",";

        /// <summary>
        /// TranslateMask upper-cases a code before comparing it to these, and ApplyItem switches on
        /// them exactly, so they must stay upper case.
        /// </summary>
        public const string CodeNumber = "NUMBER";
        public const string CodeTrim = "TRIM";
        public const string CodeUpper = "UPPER";
        public const string CodeLower = "LOWER";
        public const string CodeLeft = "LEFT";
        public const string CodeRight = "RIGHT";
        public const string CodeMid = "MID";
        public const string CodeRemove = "REMOVE";
        public const string CodeReplace = "REPLACE";
        public const string CodeDuration = "DURATION";

        /// <summary>
        /// One item of a translated mask: its code and the parameters given in parentheses.
        /// </summary>
        public class MaskItem
        {
            public MaskItem(string key, IEnumerable<string> parameters)
            {
                Key = key;
                // The parameters are copied into a list the item owns; null gives an empty list.
                Parameters = parameters == null ? new List<string>() : parameters.ToList();
            }

            public string Key { get; private set; }
            public List<string> Parameters { get; private set; }

            public override string ToString()
            {
                // Rebuilds the item in mask syntax, e.g. Key "LEFT" with ["3"] gives "LEFT(3)";
                // with no parameters only the code is written.
                return Parameters.Count == 0 ? Key : Key + "(" + string.Join(DefaultParameterSeparator, Parameters) + ")";
            }
        }

        private class MaskDefinition
        {
            public string Code;
            /// <summary>
            /// Codes that set neither bound take no parameters, so "TRIM()" is rejected: its empty
            /// parentheses split into one empty parameter.
            /// </summary>
            public int MinParameters;
            public int MaxParameters;
            public string Usage;
            public string Help;
        }

        /// <summary>
        /// The list order is the order of the help list and table rows; TranslateMask takes the
        /// first definition whose code matches.
        /// </summary>
        private static readonly List<MaskDefinition> Definitions = new List<MaskDefinition>
        {
            new MaskDefinition { Code = CodeNumber, Usage = "NUMBER", Help = "Keeps the digits only: (555) 123-4567 becomes 5551234567." },
            new MaskDefinition { Code = CodeTrim, Usage = "TRIM", Help = "Removes the spaces before and after the value." },
            new MaskDefinition { Code = CodeUpper, Usage = "UPPER", Help = "Changes the value to upper case." },
            new MaskDefinition { Code = CodeLower, Usage = "LOWER", Help = "Changes the value to lower case." },
            new MaskDefinition { Code = CodeLeft, MinParameters = 1, MaxParameters = 1, Usage = "LEFT(n)", Help = "Keeps the first n characters: LEFT(3) of 5551234 gives 555." },
            new MaskDefinition { Code = CodeRight, MinParameters = 1, MaxParameters = 1, Usage = "RIGHT(n)", Help = "Keeps the last n characters: RIGHT(4) of 5551234 gives 1234." },
            new MaskDefinition { Code = CodeMid, MinParameters = 1, MaxParameters = 2, Usage = "MID(start,length)", Help = "Keeps length characters from position start (the first is 1); without length, the rest of the value: MID(4,2) of 5551234 gives 12." },
            new MaskDefinition { Code = CodeRemove, MinParameters = 1, MaxParameters = 1, Usage = "REMOVE(text)", Help = "Removes every occurrence of text: REMOVE(-) of 555-1234 gives 5551234." },
            new MaskDefinition { Code = CodeReplace, MinParameters = 2, MaxParameters = 2, Usage = "REPLACE(old,new)", Help = "Replaces every occurrence of old by new." },
            new MaskDefinition { Code = CodeDuration, Usage = "DURATION", Help = "Reads a duration as hh:mm:ss, mm:ss or minutes and gives it in minutes with decimals: 01:02:30 gives 62.5." },
        };

        /// <summary>
        /// The masks for a help list: each one as it is written (e.g. "LEFT(n)") with what it does.
        /// </summary>
        public static List<MaskItemHelpModel> BuildMaskHelp()
        {
            return Definitions.Select(d => new MaskItemHelpModel(d.Usage, d.Help)).ToList();
        }

        /// <summary>
        /// The list of masks for a help grid: ValueKEY shows how to write the mask, DataVALUE holds
        /// its code and Help tells what it does.
        /// </summary>
        public DataTable BuildDataTableForMaskDropdown()
        {
            DataTable table = new DataTable("MaskDropdown");
            table.Columns.Add("ValueKEY", typeof(string));
            table.Columns.Add("DataVALUE", typeof(string));
            table.Columns.Add("Help", typeof(string));
            foreach (MaskDefinition definition in Definitions)
            {
                table.Rows.Add(definition.Usage, definition.Code, definition.Help);
            }
            return table;
        }

        /// <summary>
        /// Splits a mask into its items. Null separators take the defaults (commas). An empty mask
        /// gives an empty list; an unknown code or a wrong parameter count throws an
        /// ArgumentException.
        /// </summary>
        public List<MaskItem> TranslateMask(string mask, string itemSeparator = null, string parameterSeparator = null)
        {
            // Empty separators fall back as well as null ones. An empty separator would match at
            // every position in SplitOutsideParentheses without advancing, so the loop would never
            // end.
            string itemSep = string.IsNullOrEmpty(itemSeparator) ? DefaultItemSeparator : itemSeparator;
            string paramSep = string.IsNullOrEmpty(parameterSeparator) ? DefaultParameterSeparator : parameterSeparator;
            List<MaskItem> result = new List<MaskItem>();
            if (string.IsNullOrWhiteSpace(mask))
            {
                return result;
            }

            // Empty pieces, from ",," or a trailing comma, are skipped below rather than rejected.
            foreach (string part in SplitOutsideParentheses(mask, itemSep))
            {
                string text = part.Trim();
                if (text.Length == 0)
                {
                    continue;
                }
                string code = text;
                List<string> parameters = new List<string>();
                // Parameters run from the first "(" to the final character, which must be ")". For
                // "MID(4,2)" (length 8), open is 3 and inner is Substring(4, 3), "4,2", giving
                // ["4","2"].
                int open = text.IndexOf('(');
                if (open >= 0)
                {
                    if (!text.EndsWith(")", StringComparison.Ordinal))
                    {
                        throw new ArgumentException("The mask item \"" + text + "\" has no closing parenthesis.");
                    }
                    code = text.Substring(0, open).Trim();
                    string inner = text.Substring(open + 1, text.Length - open - 2);
                    // Parameters are not trimmed here, so "REPLACE(a, b)" replaces with " b",
                    // keeping the space. Only the numeric codes trim theirs when they parse them.
                    parameters.AddRange(inner.Split(new[] { paramSep }, StringSplitOptions.None));
                }
                // Only the code is upper-cased; REMOVE and REPLACE texts keep their case and match
                // case-sensitively.
                code = code.ToUpperInvariant();

                MaskDefinition definition = Definitions.FirstOrDefault(d => d.Code == code);
                if (definition == null)
                {
                    throw new ArgumentException("Unknown mask \"" + code + "\" in \"" + mask + "\".");
                }
                // E.g. "REPLACE(a)" has one parameter against a minimum of 2 and throws.
                if (parameters.Count < definition.MinParameters || parameters.Count > definition.MaxParameters)
                {
                    throw new ArgumentException("The mask " + definition.Usage + " was given " + parameters.Count + " parameter(s) in \"" + mask + "\".");
                }
                // Only LEFT, RIGHT and MID parameters must be non-negative whole numbers, which
                // makes ApplyItem's int.Parse safe to call. MID(0,...) passes here, and ApplyItem
                // treats a start below 1 as 1.
                if (code == CodeLeft || code == CodeRight || code == CodeMid)
                {
                    foreach (string parameter in parameters)
                    {
                        int number;
                        if (!int.TryParse(parameter.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out number) || number < 0)
                        {
                            throw new ArgumentException("The mask " + definition.Usage + " needs whole numbers, not \"" + parameter + "\".");
                        }
                    }
                }
                result.Add(new MaskItem(code, parameters));
            }
            return result;
        }

        /// <summary>
        /// Null when the mask can be translated, else the error that translating it gives.
        /// </summary>
        public Exception ValidateMask(string mask)
        {
            try
            {
                TranslateMask(mask);
                // Only ArgumentException becomes the return value; any other exception still
                // propagates to the caller.
                return null;
            }
            catch (ArgumentException ex)
            {
                return ex;
            }
        }

        public bool ContainsDurationMask(List<MaskItem> maskItems)
        {
            // Compares the key exactly, which matches the upper-case keys TranslateMask produces.
            return maskItems != null && maskItems.Any(i => i.Key == CodeDuration);
        }

        /// <summary>
        /// Applies the items in order. A null value is taken as empty; no items leave the value as
        /// it is.
        /// </summary>
        public string ApplyMask(string value, List<MaskItem> maskItems)
        {
            // A null value comes back as "" even when there are no items.
            string result = value ?? string.Empty;
            if (maskItems == null)
            {
                return result;
            }
            foreach (MaskItem item in maskItems)
            {
                result = ApplyItem(result, item);
            }
            return result;
        }

        private static string ApplyItem(string value, MaskItem item)
        {
            switch (item.Key)
            {
                case CodeNumber:
                    // char.IsDigit also accepts non-ASCII decimal digits, not only 0-9.
                    return new string(value.Where(char.IsDigit).ToArray());
                case CodeTrim:
                    return value.Trim();
                case CodeUpper:
                    return value.ToUpperInvariant();
                case CodeLower:
                    return value.ToLowerInvariant();
                case CodeLeft:
                    // Counts beyond the value's length are clamped: LEFT(3) of "55" gives "55".
                    return value.Substring(0, Math.Min(value.Length, IntParameter(item, 0)));
                case CodeRight:
                    {
                        // RIGHT(4) of "5551234": count 4, so Substring(3) gives "1234"; a shorter
                        // value is returned whole.
                        int count = Math.Min(value.Length, IntParameter(item, 0));
                        return value.Substring(value.Length - count);
                    }
                case CodeMid:
                    {
                        // Converts the 1-based start to a 0-based index. MID(4,2) of "5551234"
                        // gives start 3 and length 2, so "12". A start past the end gives "", and
                        // the length is clamped to what remains.
                        int start = Math.Max(1, IntParameter(item, 0)) - 1;
                        if (start >= value.Length)
                        {
                            return string.Empty;
                        }
                        int length = item.Parameters.Count > 1 ? IntParameter(item, 1) : value.Length - start;
                        return value.Substring(start, Math.Min(length, value.Length - start));
                    }
                case CodeRemove:
                    // An empty search text leaves the value as it is, since string.Replace throws
                    // on an empty old value.
                    return item.Parameters[0].Length == 0 ? value : value.Replace(item.Parameters[0], string.Empty);
                case CodeReplace:
                    return item.Parameters[0].Length == 0 ? value : value.Replace(item.Parameters[0], item.Parameters[1]);
                case CodeDuration:
                    return DurationToMinutes(value);
                default:
                    throw new ArgumentException("Unknown mask \"" + item.Key + "\".");
            }
        }

        private static int IntParameter(MaskItem item, int index)
        {
            // Parses without checking; items that did not come from TranslateMask can make this
            // throw.
            return int.Parse(item.Parameters[index].Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// hh:mm:ss and mm:ss become minutes with decimals, in the current culture's format so that
        /// the callers' CDbl reads them back; any other value is returned trimmed.
        /// </summary>
        private static string DurationToMinutes(string value)
        {
            // A value without ":" passes through trimmed, so a plain minute count such as "45"
            // stays "45". More than three parts, or any part that is not a number, also returns
            // the trimmed text.
            string text = value.Trim();
            if (text.IndexOf(':') < 0)
            {
                return text;
            }
            string[] parts = text.Split(':');
            if (parts.Length > 3)
            {
                return text;
            }
            double minutes = 0;
            // The last part is seconds, the one before minutes, and a third from the right hours.
            double[] factors = parts.Length == 3 ? new[] { 60.0, 1.0, 1.0 / 60.0 } : new[] { 1.0, 1.0 / 60.0 };
            for (int i = 0; i < parts.Length; i++)
            {
                double number;
                // Each part is read with the invariant culture, so "1.5" works but "1,5" does not.
                // 01:02:30 gives 1*60 + 2*1 + 30/60 = 62.5; 02:30 gives 2 + 0.5 = 2.5.
                if (!double.TryParse(parts[i].Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out number))
                {
                    return text;
                }
                minutes += number * factors[i];
            }
            // The result is rounded to 6 decimals and written in the current culture, e.g. "62,5"
            // under a culture that uses a decimal comma.
            return Math.Round(minutes, 6).ToString(CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// Returns the pieces between separators that lie outside parentheses, computed lazily as
        /// the caller iterates. A ")" with no open "(" does not change the depth, and the last
        /// piece is always returned, even when it is empty.
        /// </summary>
        private static IEnumerable<string> SplitOutsideParentheses(string text, string separator)
        {
            StringBuilder current = new StringBuilder();
            int depth = 0;
            int i = 0;
            while (i < text.Length)
            {
                char c = text[i];
                if (depth == 0 && string.CompareOrdinal(text, i, separator, 0, separator.Length) == 0)
                {
                    yield return current.ToString();
                    current.Clear();
                    i += separator.Length;
                    continue;
                }
                if (c == '(')
                {
                    depth++;
                }
                else if (c == ')' && depth > 0)
                {
                    depth--;
                }
                current.Append(c);
                i++;
            }
            yield return current.ToString();
        }
    }
}
