/*
 * Maps the MatchPatternIndirectCriteria table. SchemaDef and SchemaName supply its column names,
 * and DTOBasic is the row type whose attributes bind each property to a column for two mapping
 * layers, the reflection attributes and NPoco. Compare tests two rows column by column, and Query
 * hands out a query helper typed by both the row class and the name class. Each row has its own
 * GUID key and also carries a MatchPatternIndirectFieldGUID value.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.MatchPatternIndirectCriteria
{
    /// <summary>
    /// These constants repeat the strings returned by SchemaName and the names in the Column
    /// attributes on DTOBasic. A renamed column has to change in all three places.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "MatchPatternIndirectCriteria";
        public const string FdGUID = "GUID";
        public const string FdMatchPatternIndirectFieldGUID = "MatchPatternIndirectFieldGUID";
        public const string FdCriteriaTableName = "CriteriaTableName";
        public const string FdCriteriaFieldName = "CriteriaFieldName";
        public const string FdMatchSearchType = "Match_Search_Type";
        public const string FdMatchValue = "Match_Value";
        public const string FdCriteriaSortOrder = "Criteria_Sort_Order";
    }
    /// <summary>
    /// The methods hold no state; an instance type is what Query.GetHelper passes to
    /// InstanceTableQuery as its second type argument.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "MatchPatternIndirectCriteria";
        }
        /// <summary>
        /// FnGUID(true) returns "MatchPatternIndirectCriteria.GUID". The qualified form matters
        /// because every table in this namespace family has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string strResult = "GUID";
            if (includeTableName) { strResult = "MatchPatternIndirectCriteria." + strResult; }
            return strResult;
        }
        public string FnMatchPatternIndirectFieldGUID(bool includeTableName = false)
        {
            string strResult = "MatchPatternIndirectFieldGUID";
            if (includeTableName) { strResult = "MatchPatternIndirectCriteria." + strResult; }
            return strResult;
        }
        public string FnCriteriaTableName(bool includeTableName = false)
        {
            string strResult = "CriteriaTableName";
            if (includeTableName) { strResult = "MatchPatternIndirectCriteria." + strResult; }
            return strResult;
        }
        public string FnCriteriaFieldName(bool includeTableName = false)
        {
            string strResult = "CriteriaFieldName";
            if (includeTableName) { strResult = "MatchPatternIndirectCriteria." + strResult; }
            return strResult;
        }
        public string FnMatchSearchType(bool includeTableName = false)
        {
            string strResult = "Match_Search_Type";
            if (includeTableName) { strResult = "MatchPatternIndirectCriteria." + strResult; }
            return strResult;
        }
        public string FnMatchValue(bool includeTableName = false)
        {
            string strResult = "Match_Value";
            if (includeTableName) { strResult = "MatchPatternIndirectCriteria." + strResult; }
            return strResult;
        }
        public string FnCriteriaSortOrder(bool includeTableName = false)
        {
            string strResult = "Criteria_Sort_Order";
            if (includeTableName) { strResult = "MatchPatternIndirectCriteria." + strResult; }
            return strResult;
        }
    }

    /// <summary>
    ///  This attribute have been added to identify properties which correspond to column. Further it allows 
    ///  db framework to identify which attributes are not part of class for reporting purpose.
    /// </summary>
    [Serializable]
    [TableOrView("MatchPatternIndirectCriteria")]
    [TableName("MatchPatternIndirectCriteria")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is marked as the key twice: here for the reflection layer, and at class level for
        /// NPoco through PrimaryKey("GUID"). Both marks must name the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("MatchPatternIndirectFieldGUID")]
        [Unique.Lib.NPoco.Column("MatchPatternIndirectFieldGUID")]
        public Guid MatchPatternIndirectFieldGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CriteriaTableName")]
        [Unique.Lib.NPoco.Column("CriteriaTableName")]
        public string CriteriaTableName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CriteriaFieldName")]
        [Unique.Lib.NPoco.Column("CriteriaFieldName")]
        public string CriteriaFieldName { get; set; }

        /// <summary>
        /// Match_Search_Type and Match_Value are plain strings, and nothing in this class limits
        /// which values they may hold.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Match_Search_Type")]
        [Unique.Lib.NPoco.Column("Match_Search_Type")]
        public string MatchSearchType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Match_Value")]
        [Unique.Lib.NPoco.Column("Match_Value")]
        public string MatchValue { get; set; }

        /// <summary>
        /// CriteriaSortOrder is not nullable, so a newly constructed DTOBasic starts with 0 here
        /// and with Guid.Empty in both Guid properties.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Criteria_Sort_Order")]
        [Unique.Lib.NPoco.Column("Criteria_Sort_Order")]
        public int CriteriaSortOrder { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is either a value type or an
        /// immutable string, so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first column that differs, and true only when all seven are equal.
        /// Strings are compared ordinally and case-sensitively, so "Exact" and "exact" differ,
        /// while two nulls count as equal. A null argument throws NullReferenceException at the
        /// first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.MatchPatternIndirectFieldGUID != second.MatchPatternIndirectFieldGUID) { return false; }
            if (first.CriteriaTableName != second.CriteriaTableName) { return false; }
            if (first.CriteriaFieldName != second.CriteriaFieldName) { return false; }
            if (first.MatchSearchType != second.MatchSearchType) { return false; }
            if (first.MatchValue != second.MatchValue) { return false; }
            if (first.CriteriaSortOrder != second.CriteriaSortOrder) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on every call instead of sharing a single instance.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
