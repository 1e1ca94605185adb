/*
 * Renders a ModelState, DataSet or DataTable as delimited text and writes it to the debug output.
 * A ModelState entry holding a DataSet is rendered through the DataSet overload, and any other
 * value goes through StringManip.ObjectToString. The DataSet overload renders each table through
 * the StringBuilder overload and adds a dashed separator after it. Each table comes out as its
 * name, a header line of column names, then one line per row.
 */
using System;
using System.Data;
using System.Diagnostics;
using System.Text;
using Unique.Utilities;

public class VisualStudioUtil
{    
    public enum OutputFormat { CSV, TabDelimited };

    #region ===== Debug Printing =====

    /// <GroupBy>Debugging</GroupBy>
    public static void DebugPrint(ModelState ms, OutputFormat format = OutputFormat.TabDelimited)
    {
        Debug.Print(GetPrintableString(ms, format));
    }

    /// <GroupBy>Debugging</GroupBy>
    public static void DebugPrint(DataSet ds, OutputFormat format = OutputFormat.TabDelimited)
    {
        Debug.Print(GetPrintableString(ds, format));
    }

    /// <GroupBy>Debugging</GroupBy>
    public static void DebugPrint(DataTable dt, OutputFormat format = OutputFormat.TabDelimited)
    {
        Debug.Print(GetPrintableString(dt, format));
    }

    /// <GroupBy>Debugging, Excel</GroupBy>
    public static string GetPrintableString(ModelState ms, OutputFormat format = OutputFormat.TabDelimited)
    {
        var sb = new StringBuilder();

        // Entries come out in the Hashtable's enumeration order, with no sorting applied.
        foreach (System.Collections.DictionaryEntry kvp in ms.HashTable)
        {
            sb.Append("Key: ");
            sb.Append(kvp.Key);
            sb.AppendLine();
            
            var ds = kvp.Value as DataSet;
            
            if (ds != null)
            {
                sb.Append(GetPrintableString(ds, format));
            }
            else
            {
                sb.Append(StringManip.ObjectToString(kvp.Value));
            }
            
            sb.Append("\n\n");
        }

        return sb.ToString();
    }

    /// <GroupBy>Debugging</GroupBy>
    public static string GetPrintableString(DataSet ds, OutputFormat format = OutputFormat.TabDelimited)
    {
        var sb = new StringBuilder();

        foreach(DataTable dt in ds.Tables)
        {
            // The overload appends into the shared builder, so its returned string is ignored here
            // and all tables accumulate in sb.
            GetPrintableString(dt, ref sb, format);
            sb.Append("\n\n------------------------------------------------------------------------------------------------------------------------------------\n\n");
        }

        return sb.ToString();
    }

    /// <GroupBy>Debugging</GroupBy>
    public static string GetPrintableString(DataTable dt, OutputFormat format = OutputFormat.TabDelimited)
    {
        var sb = new StringBuilder();
        return GetPrintableString(dt, ref sb, format);
    }

    /// <GroupBy>Debugging</GroupBy>
    public static string GetPrintableString(DataTable dt, ref StringBuilder sb, OutputFormat format)
    {
        sb.Append(dt.TableName);
        sb.AppendLine();

        // Render the headers
        foreach (DataColumn dc in dt.Columns)
        {
            sb.Append(GetFormattedToken(dc.ColumnName, format, (dc == dt.Columns[dt.Columns.Count - 1])));
        }

        // Render the data
        foreach (DataRow dr in dt.Rows)
        {
            // The line break goes before each row, so there is no trailing newline after the last
            // row.
            sb.AppendLine();

            foreach (DataColumn dc in dt.Columns)
            {
                var o = dr[dc];

                // DBNull cells print as (NULL) so they can be told apart from empty strings.
                if (o == DBNull.Value)
                {
                    sb.Append(GetFormattedToken("(NULL)", format, (dc == dt.Columns[dt.Columns.Count - 1])));
                }
                else
                {
                    sb.Append(GetFormattedToken(o.ToString(), format, (dc == dt.Columns[dt.Columns.Count - 1])));
                }
            }
        }

        return sb.ToString();
    }

    private static string GetFormattedToken(string s, OutputFormat format, bool isLast)
    {
        switch (format)
        {
            case OutputFormat.CSV:
                // CSV wraps each value in quotes and doubles any inner quotes, so He said "hi"
                // becomes "He said ""hi""". The value is followed by ", " unless it is in the last
                // column.
                return string.Format("\"{0}\"{1}", s.Replace("\"", "\"\""), isLast ? "" : ", ");

            case OutputFormat.TabDelimited:
                return string.Format("{0}{1}", s, isLast ? "" : "\t");

            default:
                return s;
        }
    }
    #endregion
}
