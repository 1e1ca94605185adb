/*
 * Maps the MatchPatternIndirectField table. SchemaDef and SchemaName give its column names,
 * DTOBasic is the row type bound to those columns by both reflection and NPoco attributes, Compare
 * checks two rows for equality column by column, and Query returns a helper typed by the row class
 * and the name class. Besides its own GUID key, each row carries a MatchPatternGUID and a flag
 * named AllCriteriaMustMatch.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.MatchPatternIndirectField
{
    /// <summary>
    /// The constant text must stay identical to the SchemaName return values and the Column
    /// attribute names below, because each name is written out separately in every place.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "MatchPatternIndirectField";
        public const string FdGUID = "GUID";
        public const string FdMatchPatternGUID = "MatchPatternGUID";
        public const string FdTableName = "TableName";
        public const string FdFieldName = "FieldName";
        public const string FdFieldValue = "Field_Value";
        public const string FdFieldSortOrder = "Field_Sort_Order";
        public const string FdAllCriteriaMustMatch = "All_Criteria_Must_Match";
    }
    /// <summary>
    /// SchemaName is a stateless instance class so it can serve as the second type argument of
    /// InstanceTableQuery in Query.GetHelper.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "MatchPatternIndirectField";
        }
        /// <summary>
        /// Example: FnGUID() returns "GUID", and FnGUID(true) returns
        /// "MatchPatternIndirectField.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string strResult = "GUID";
            if (includeTableName) { strResult = "MatchPatternIndirectField." + strResult; }
            return strResult;
        }
        public string FnMatchPatternGUID(bool includeTableName = false)
        {
            string strResult = "MatchPatternGUID";
            if (includeTableName) { strResult = "MatchPatternIndirectField." + strResult; }
            return strResult;
        }
        public string FnTableName(bool includeTableName = false)
        {
            string strResult = "TableName";
            if (includeTableName) { strResult = "MatchPatternIndirectField." + strResult; }
            return strResult;
        }
        public string FnFieldName(bool includeTableName = false)
        {
            string strResult = "FieldName";
            if (includeTableName) { strResult = "MatchPatternIndirectField." + strResult; }
            return strResult;
        }
        public string FnFieldValue(bool includeTableName = false)
        {
            string strResult = "Field_Value";
            if (includeTableName) { strResult = "MatchPatternIndirectField." + strResult; }
            return strResult;
        }
        public string FnFieldSortOrder(bool includeTableName = false)
        {
            string strResult = "Field_Sort_Order";
            if (includeTableName) { strResult = "MatchPatternIndirectField." + strResult; }
            return strResult;
        }
        public string FnAllCriteriaMustMatch(bool includeTableName = false)
        {
            string strResult = "All_Criteria_Must_Match";
            if (includeTableName) { strResult = "MatchPatternIndirectField." + strResult; }
            return strResult;
        }
    }

    /// <summary>
    ///  This attribute have been added to identify properties which correspond to column. Further it allows 
    ///  db framework to identify which attributes are not part of class for reporting purpose.
    /// </summary>
    [Serializable]
    [TableOrView("MatchPatternIndirectField")]
    [TableName("MatchPatternIndirectField")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The reflection PrimaryKey here and the class-level NPoco PrimaryKey("GUID") both point
        /// at the same column and must be changed together.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("MatchPatternGUID")]
        [Unique.Lib.NPoco.Column("MatchPatternGUID")]
        public Guid MatchPatternGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("TableName")]
        [Unique.Lib.NPoco.Column("TableName")]
        public string TableName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("FieldName")]
        [Unique.Lib.NPoco.Column("FieldName")]
        public string FieldName { get; set; }

        /// <summary>
        /// FieldValue is a string while FieldSortOrder is an int, so a new row has a null
        /// FieldValue but a FieldSortOrder of 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Field_Value")]
        [Unique.Lib.NPoco.Column("Field_Value")]
        public string FieldValue { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Field_Sort_Order")]
        [Unique.Lib.NPoco.Column("Field_Sort_Order")]
        public int FieldSortOrder { get; set; }

        /// <summary>
        /// A bool column, so a newly constructed row has false here until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("All_Criteria_Must_Match")]
        [Unique.Lib.NPoco.Column("All_Criteria_Must_Match")]
        public bool AllCriteriaMustMatch { get; set; }

        /// <summary>
        /// Returns a shallow copy. Since all properties are value types or immutable strings, the
        /// copy can be changed without affecting the source row.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Compares all seven columns, including the key, so two rows with the same data but
        /// different GUIDs do not match. String columns are compared ordinally, where null equals
        /// null but not "". Passing null for either row throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.MatchPatternGUID != second.MatchPatternGUID) { return false; }
            if (first.TableName != second.TableName) { return false; }
            if (first.FieldName != second.FieldName) { return false; }
            if (first.FieldValue != second.FieldValue) { return false; }
            if (first.FieldSortOrder != second.FieldSortOrder) { return false; }
            if (first.AllCriteriaMustMatch != second.AllCriteriaMustMatch) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new InstanceTableQuery; no helper is kept between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
