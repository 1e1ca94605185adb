/*
 * Maps the MatchPatternLine table. SchemaDef and SchemaName hold the column names, DTOBasic is the
 * row type bound to those columns for both mapping layers, Compare tells whether two rows hold the
 * same values, and Query yields a helper typed by the row class and the name class. LineNumber is
 * the only nullable column in this table.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.MatchPatternLine
{
    /// <summary>
    /// Each constant must stay identical to the matching SchemaName string and Column attribute
    /// name.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "MatchPatternLine";
        public const string FdGUID = "GUID";
        public const string FdMatchPatternGUID = "MatchPatternGUID";
        public const string FdLineIdentifierName = "Line_Identifier_Name";
        public const string FdLineNumber = "Line_Number";
        public const string FdLineSortOrder = "Line_Sort_Order";
    }
    /// <summary>
    /// The methods keep no state; Query.GetHelper passes this type to InstanceTableQuery as its
    /// second type argument.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "MatchPatternLine";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string strResult = "GUID";
            if (includeTableName) { strResult = "MatchPatternLine." + strResult; }
            return strResult;
        }
        public string FnMatchPatternGUID(bool includeTableName = false)
        {
            string strResult = "MatchPatternGUID";
            if (includeTableName) { strResult = "MatchPatternLine." + strResult; }
            return strResult;
        }
        /// <summary>
        /// Example: FnLineIdentifierName() returns "Line_Identifier_Name", and
        /// FnLineIdentifierName(true) returns "MatchPatternLine.Line_Identifier_Name".
        /// </summary>
        public string FnLineIdentifierName(bool includeTableName = false)
        {
            string strResult = "Line_Identifier_Name";
            if (includeTableName) { strResult = "MatchPatternLine." + strResult; }
            return strResult;
        }
        public string FnLineNumber(bool includeTableName = false)
        {
            string strResult = "Line_Number";
            if (includeTableName) { strResult = "MatchPatternLine." + strResult; }
            return strResult;
        }
        public string FnLineSortOrder(bool includeTableName = false)
        {
            string strResult = "Line_Sort_Order";
            if (includeTableName) { strResult = "MatchPatternLine." + strResult; }
            return strResult;
        }
    }

    /// <summary>
    ///  This attribute have been added to identify properties which correspond to column. Further it allows 
    ///  db framework to identify which attributes are not part of class for reporting purpose.
    /// </summary>
    [Serializable]
    [TableOrView("MatchPatternLine")]
    [TableName("MatchPatternLine")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Both key markers, the reflection PrimaryKey here and the NPoco PrimaryKey("GUID") on the
        /// class, name the GUID column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("MatchPatternGUID")]
        [Unique.Lib.NPoco.Column("MatchPatternGUID")]
        public Guid MatchPatternGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Line_Identifier_Name")]
        [Unique.Lib.NPoco.Column("Line_Identifier_Name")]
        public string LineIdentifierName { get; set; }

        /// <summary>
        /// A nullable short, so the column can hold no value at all and any number kept here fits
        /// between -32768 and 32767.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Line_Number")]
        [Unique.Lib.NPoco.Column("Line_Number")]
        public short? LineNumber { get; set; }

        /// <summary>
        /// LineSortOrder is a plain int, so a new row starts at 0, whereas LineNumber starts as
        /// null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Line_Sort_Order")]
        [Unique.Lib.NPoco.Column("Line_Sort_Order")]
        public int LineSortOrder { get; set; }

        /// <summary>
        /// Returns a shallow copy; every property is a value type, a nullable value type or an
        /// immutable string, so the copy can be edited on its own.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first column that differs. For LineNumber, null equals null but
        /// null does not equal 0, so a row with no line number does not match one numbered 0. A
        /// null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.MatchPatternGUID != second.MatchPatternGUID) { return false; }
            if (first.LineIdentifierName != second.LineIdentifierName) { return false; }
            if (first.LineNumber != second.LineNumber) { return false; }
            if (first.LineSortOrder != second.LineSortOrder) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a newly created helper each time it is called.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
