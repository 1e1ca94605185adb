using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// Checks the text of an association item's TDM source (From_Switch_Field): literal text with
    /// TDM fields named in double angle brackets, e.g. "&lt;&lt;First_Name&gt;&gt; &lt;&lt;Last_Name&gt;&gt;",
    /// the form the association editor's field list inserts. Valid when every "&lt;&lt;" is closed by
    /// "&gt;&gt;" before the next one opens and every bracketed name is a single field name.
    /// </summary>
    public class AssociationValidation
    {
        private static readonly Regex TokenPattern = new Regex("<<([^<>]*)>>", RegexOptions.Compiled);
        private static readonly Regex FieldNamePattern = new Regex(@"^[A-Za-z_][A-Za-z0-9_]*$", RegexOptions.Compiled);

        private readonly string m_Text;
        private readonly string m_ColumnName;
        private string m_Problem;

        public AssociationValidation(string text, string columnName)
        {
            m_Text = text ?? string.Empty;
            m_ColumnName = columnName;
        }

        /// <summary>The field names the text brings in, in order.</summary>
        public static List<string> GetFieldNames(string text)
        {
            var names = new List<string>();
            if (string.IsNullOrEmpty(text)) return names;
            foreach (Match m in TokenPattern.Matches(text))
                names.Add(m.Groups[1].Value.Trim());
            return names;
        }

        /// <summary>Replaces each bracketed field name with the value resolveField gives it.</summary>
        public static string ReplaceFieldNames(string text, Func<string, string> resolveField)
        {
            if (string.IsNullOrEmpty(text)) return text;
            return TokenPattern.Replace(text, m => resolveField(m.Groups[1].Value.Trim()) ?? string.Empty);
        }

        public bool IsValidText()
        {
            m_Problem = FindProblem();
            return m_Problem == null;
        }

        public string GetToolTipText()
        {
            if (m_Problem == null) m_Problem = FindProblem();
            if (m_Problem == null) return string.Empty;
            return string.Format("{0}: {1}", m_ColumnName, m_Problem);
        }

        private string FindProblem()
        {
            int pos = 0;
            while (pos < m_Text.Length)
            {
                int open = m_Text.IndexOf("<<", pos, StringComparison.Ordinal);
                int close = m_Text.IndexOf(">>", pos, StringComparison.Ordinal);
                if (open < 0)
                {
                    if (close >= 0) return string.Format("'>>' at position {0} has no matching '<<'.", close + 1);
                    break;
                }
                if (close >= 0 && close < open) return string.Format("'>>' at position {0} has no matching '<<'.", close + 1);
                close = m_Text.IndexOf(">>", open + 2, StringComparison.Ordinal);
                if (close < 0) return string.Format("'<<' at position {0} is not closed by '>>'.", open + 1);
                int nextOpen = m_Text.IndexOf("<<", open + 2, StringComparison.Ordinal);
                if (nextOpen >= 0 && nextOpen < close) return string.Format("'<<' at position {0} is not closed before the next '<<'.", open + 1);

                string name = m_Text.Substring(open + 2, close - open - 2).Trim();
                if (name.Length == 0) return string.Format("The brackets at position {0} name no field.", open + 1);
                if (!FieldNamePattern.IsMatch(name)) return string.Format("'{0}' is not a field name; use one field per '<<...>>'.", name);
                pos = close + 2;
            }
            return null;
        }
    }
}
