using System.Collections.Generic;
using System.Linq;
using Unique.Utilities;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The characters the grid search text gives a meaning to (016 Display.Utilities: a column
    /// caption followed by ":" names the column searched, double quotes enclose exact text). A
    /// report column caption holding one of them could not be searched by name.
    /// </summary>
    public class SearchTokenParser
    {
        public static readonly string[] Tokens = { ":", "\"" };

        /// <summary>The tokens the text contains.</summary>
        public List<string> FindTokens(string text)
        {
            if (string.IsNullOrEmpty(text)) return new List<string>();
            return Tokens.Where(t => text.Contains(t)).ToList();
        }

        /// <summary>
        /// True when the text contains a token; with throwError set it throws instead, the message
        /// being messagePrefix followed by the tokens found.
        /// </summary>
        public bool TextContainsToken(string text, bool throwError, string messagePrefix)
        {
            var found = FindTokens(text);
            if (!found.Any()) return false;
            if (throwError)
            {
                throw new UniqueException(messagePrefix + string.Join(" ", found));
            }
            return true;
        }
    }
}
