/*
 * Returns the BillOverlay table name and its column names as strings, with the option of a
 * table-qualified form. The class holds no state. Every Fn method follows the same steps: start
 * from the bare column name, prefix "BillOverlay." when includeTableName is true, then return the
 * result. The names are returned exactly as written, with no quoting or escaping added.
 * Query.GetHelper uses this class as the type argument of InstanceTableQuery.
 */
namespace Unique.DTO.Table.BillOverlay
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal as SchemaDef.TableOrViewName, but as an instance method rather
        /// than a constant.
        /// </summary>
        public string TableOrViewName()
        {
            return "BillOverlay";
        }

        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns "BillOverlay.GUID". The default of
        /// false gives the bare name, which is enough when only one table is in scope. The
        /// qualified form tells apart columns of the same name when several tables are joined.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
          string fieldName = "GUID";
          // The prefix is fixed text and does not come from TableOrViewName, so it must be edited
          // separately if the table name ever changes.
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnOverlayName(bool includeTableName = false)
        {
          string fieldName = "Overlay_Name";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnElementType(bool includeTableName = false)
        {
          string fieldName = "Element_Type";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnPageRange(bool includeTableName = false)
        {
          string fieldName = "Page_Range";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnLeftPosition(bool includeTableName = false)
        {
          string fieldName = "Left_Position";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnTopPosition(bool includeTableName = false)
        {
          string fieldName = "Top_Position";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnLineLength(bool includeTableName = false)
        {
          string fieldName = "Line_Length";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnLineThickness(bool includeTableName = false)
        {
          string fieldName = "Line_Thickness";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        /// <summary>
        /// FnText(true) returns "BillOverlay.Text". The name is not wrapped in any quoting, so
        /// callers get exactly this text.
        /// </summary>
        public string FnText(bool includeTableName = false)
        {
          string fieldName = "Text";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnFontName(bool includeTableName = false)
        {
          string fieldName = "Font_Name";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnFontSize(bool includeTableName = false)
        {
          string fieldName = "Font_Size";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnFontStyle(bool includeTableName = false)
        {
          string fieldName = "Font_Style";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnImageFileName(bool includeTableName = false)
        {
          string fieldName = "Image_File_Name";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        /// <summary>
        /// Returns the name of the binary image column. IsMatch on DTOBasic does not compare this
        /// column.
        /// </summary>
        public string FnImageBinaryData(bool includeTableName = false)
        {
          string fieldName = "Image_Binary_Data";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        public string FnElementInclusionStartDate(bool includeTableName = false)
        {
          string fieldName = "Element_Inclusion_Start_Date";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }

        /// <summary>
        /// FnElementInclusionEndDate(true) returns "BillOverlay.Element_Inclusion_End_Date",
        /// following the same steps as every method above.
        /// </summary>
        public string FnElementInclusionEndDate(bool includeTableName = false)
        {
          string fieldName = "Element_Inclusion_End_Date";
          if (includeTableName)
          {
            fieldName = "BillOverlay." + fieldName;
          }
          return fieldName;
        }
    }
}
