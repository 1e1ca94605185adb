/*
 * Holds the column names of the MatchPatternField table in two forms: SchemaDef exposes them as
 * compile-time constants for places that require a constant, and SchemaName returns the same text
 * from instance methods that can qualify it with the table name. Neither class keeps any state.
 * Each name is written out separately in both classes, so a renamed column has to be edited in
 * both.
 */
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.MatchPatternField
{
    /// <summary>
    /// Because these are const, their values are copied into each caller when it is compiled. A
    /// changed value only reaches another assembly after that assembly is rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Each value is the exact column text and does not follow C# naming. For example,
        /// FdFieldName is "FieldName" with no underscore, while FdFieldStartPosition is
        /// "Field_Start_Position" with underscores.
        /// </summary>
        public const string TableOrViewName = "MatchPatternField";
        public const string FdGUID = "GUID";
        public const string FdMatchPatternLineGUID = "MatchPatternLineGUID";
        public const string FdTableName = "TableName";
        public const string FdFieldName = "FieldName";
        public const string FdFieldStartPosition = "Field_Start_Position";
        public const string FdDataLength = "Data_Length";
        public const string FdFieldMask = "Field_Mask";
        public const string FdFieldDefaultValue = "Field_Default_Value";
        public const string FdFieldCombineOption = "Field_Combine_Option";
        public const string FdFieldSortOrder = "Field_Sort_Order";
    }
    /// <summary>
    /// Each Fn method returns the bare column name by default. With includeTableName true it
    /// prefixes "MatchPatternField.", which keeps a name such as GUID unambiguous when more than
    /// one table is involved.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, which is also the prefix that every
        /// Fn method below adds.
        /// </summary>
        public string TableOrViewName()
        {
            return "MatchPatternField";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string strResult = "GUID";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
        public string FnMatchPatternLineGUID(bool includeTableName = false)
        {
            string strResult = "MatchPatternLineGUID";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
        public string FnTableName(bool includeTableName = false)
        {
            string strResult = "TableName";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
        public string FnFieldName(bool includeTableName = false)
        {
            string strResult = "FieldName";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
        /// <summary>
        /// Example: FnFieldStartPosition() returns "Field_Start_Position", and
        /// FnFieldStartPosition(true) returns "MatchPatternField.Field_Start_Position".
        /// </summary>
        public string FnFieldStartPosition(bool includeTableName = false)
        {
            string strResult = "Field_Start_Position";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
        public string FnDataLength(bool includeTableName = false)
        {
            string strResult = "Data_Length";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
        public string FnFieldMask(bool includeTableName = false)
        {
            string strResult = "Field_Mask";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
        public string FnFieldDefaultValue(bool includeTableName = false)
        {
            string strResult = "Field_Default_Value";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
        public string FnFieldCombineOption(bool includeTableName = false)
        {
            string strResult = "Field_Combine_Option";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
        public string FnFieldSortOrder(bool includeTableName = false)
        {
            string strResult = "Field_Sort_Order";
            if (includeTableName) { strResult = "MatchPatternField." + strResult; }
            return strResult;
        }
    }
}
