/*
 * Maps the MatchPatternLineCriteria table. SchemaDef and SchemaName hold its eight column names,
 * DTOBasic is the row type that both the reflection and NPoco attributes bind to those columns,
 * Compare checks two rows for equality column by column, and Query returns a helper typed by the
 * row class and the name class. Alongside its GUID key, each row carries a MatchPatternLineGUID, a
 * nullable MatchPosition and a byte-sized ValueTranslationType.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.MatchPatternLineCriteria
{
    /// <summary>
    /// These constants repeat text that also appears in SchemaName and in the Column attributes, so
    /// a change must be made in all three places.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "MatchPatternLineCriteria";
        public const string FdGUID = "GUID";
        public const string FdMatchPatternLineGUID = "MatchPatternLineGUID";
        public const string FdMatchPosition = "Match_Position";
        public const string FdMatchSearchType = "Match_Search_Type";
        public const string FdMatchValue = "Match_Value";
        public const string FdValueTranslationType = "Value_Translation_Type";
        public const string FdMatchFieldMask = "Match_Field_Mask";
        public const string FdMatchSortOrder = "Match_Sort_Order";
    }
    /// <summary>
    /// The methods hold no state; an instance of this type is what Query.GetHelper's
    /// InstanceTableQuery takes as its second type argument.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "MatchPatternLineCriteria";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string strResult = "GUID";
            if (includeTableName) { strResult = "MatchPatternLineCriteria." + strResult; }
            return strResult;
        }
        public string FnMatchPatternLineGUID(bool includeTableName = false)
        {
            string strResult = "MatchPatternLineGUID";
            if (includeTableName) { strResult = "MatchPatternLineCriteria." + strResult; }
            return strResult;
        }
        public string FnMatchPosition(bool includeTableName = false)
        {
            string strResult = "Match_Position";
            if (includeTableName) { strResult = "MatchPatternLineCriteria." + strResult; }
            return strResult;
        }
        public string FnMatchSearchType(bool includeTableName = false)
        {
            string strResult = "Match_Search_Type";
            if (includeTableName) { strResult = "MatchPatternLineCriteria." + strResult; }
            return strResult;
        }
        public string FnMatchValue(bool includeTableName = false)
        {
            string strResult = "Match_Value";
            if (includeTableName) { strResult = "MatchPatternLineCriteria." + strResult; }
            return strResult;
        }
        /// <summary>
        /// Example: FnValueTranslationType() returns "Value_Translation_Type", and
        /// FnValueTranslationType(true) returns "MatchPatternLineCriteria.Value_Translation_Type".
        /// </summary>
        public string FnValueTranslationType(bool includeTableName = false)
        {
            string strResult = "Value_Translation_Type";
            if (includeTableName) { strResult = "MatchPatternLineCriteria." + strResult; }
            return strResult;
        }
        public string FnMatchFieldMask(bool includeTableName = false)
        {
            string strResult = "Match_Field_Mask";
            if (includeTableName) { strResult = "MatchPatternLineCriteria." + strResult; }
            return strResult;
        }
        public string FnMatchSortOrder(bool includeTableName = false)
        {
            string strResult = "Match_Sort_Order";
            if (includeTableName) { strResult = "MatchPatternLineCriteria." + strResult; }
            return strResult;
        }
    }

    /// <summary>
    ///  This attribute have been added to identify properties which correspond to column. Further it allows 
    ///  db framework to identify which attributes are not part of class for reporting purpose.
    /// </summary>
    [Serializable]
    [TableOrView("MatchPatternLineCriteria")]
    [TableName("MatchPatternLineCriteria")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The reflection PrimaryKey here and the class-level NPoco PrimaryKey("GUID") must both
        /// keep naming this column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("MatchPatternLineGUID")]
        [Unique.Lib.NPoco.Column("MatchPatternLineGUID")]
        public Guid MatchPatternLineGUID { get; set; }

        /// <summary>
        /// Nullable, so a row can leave the position unset. A new DTOBasic starts with null here,
        /// unlike MatchSortOrder, which starts at 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Match_Position")]
        [Unique.Lib.NPoco.Column("Match_Position")]
        public int? MatchPosition { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Match_Search_Type")]
        [Unique.Lib.NPoco.Column("Match_Search_Type")]
        public string MatchSearchType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Match_Value")]
        [Unique.Lib.NPoco.Column("Match_Value")]
        public string MatchValue { get; set; }

        /// <summary>
        /// A Byte holds only values from 0 to 255, and a new row starts at 0. Casting a larger int
        /// to Byte wraps in an unchecked context, for example 256 becomes 0, and throws in a
        /// checked context.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Value_Translation_Type")]
        [Unique.Lib.NPoco.Column("Value_Translation_Type")]
        public Byte ValueTranslationType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Match_Field_Mask")]
        [Unique.Lib.NPoco.Column("Match_Field_Mask")]
        public string MatchFieldMask { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Match_Sort_Order")]
        [Unique.Lib.NPoco.Column("Match_Sort_Order")]
        public int MatchSortOrder { get; set; }

        /// <summary>
        /// Returns a shallow copy. All properties are value types, nullable value types or
        /// immutable strings, so the copy and the original do not share anything that can be
        /// changed.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns true only when all eight columns are equal, checking them in declaration order
        /// and stopping at the first difference. String columns are compared ordinally and
        /// case-sensitively. Passing null for either row throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.MatchPatternLineGUID != second.MatchPatternLineGUID) { return false; }
            // For the nullable MatchPosition, two nulls are equal, while null compared with any
            // number, including 0, is not equal.
            if (first.MatchPosition != second.MatchPosition) { return false; }
            if (first.MatchSearchType != second.MatchSearchType) { return false; }
            if (first.MatchValue != second.MatchValue) { return false; }
            if (first.ValueTranslationType != second.ValueTranslationType) { return false; }
            if (first.MatchFieldMask != second.MatchFieldMask) { return false; }
            if (first.MatchSortOrder != second.MatchSortOrder) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new helper on every call, with nothing cached between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
