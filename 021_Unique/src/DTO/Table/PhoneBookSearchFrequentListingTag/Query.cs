/*
 * Maps the PhoneBookSearchFrequentListingTag table, which holds a GUID key, a PhoneBookListingGUID
 * and a Title. SchemaDef and SchemaName give its column names as constants or as optionally
 * table-qualified strings, and DTOBasic is the row type described to two attribute-based mappers.
 * Compare.IsMatch checks two rows field by field, and Query.GetHelper pairs DTOBasic with
 * SchemaName in a new InstanceTableQuery.
 */
using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PhoneBookSearchFrequentListingTag
{
    #region [ Data Dictionary ]

    #region [ Schema ]
    public class SchemaDef
    {
        public const string TableOrViewName = "PhoneBookSearchFrequentListingTag";

        public const string FdGUID = "GUID";
        public const string FdPhoneBookListingGUID = "PhoneBookListingGUID";
        public const string FdTitle = "Title";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PhoneBookSearchFrequentListingTag";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";
            if (includeTableName == true) result = "PhoneBookSearchFrequentListingTag." + result;
            return result;
        }
        public string FnPhoneBookListingGUID(bool includeTableName = false)
        {
            string result = "PhoneBookListingGUID";
            if (includeTableName == true) result = "PhoneBookSearchFrequentListingTag." + result;
            return result;
        }
        public string FnTitle(bool includeTableName = false)
        {
            string result = "Title";
            if (includeTableName == true) result = "PhoneBookSearchFrequentListingTag." + result;
            return result;
        }
    }
    #endregion

    #region [ Table / View Record CLass ]
    /// <summary>
    /// Two attribute sets, one from the Utilities reflection library and one from NPoco, each
    /// declare the table name, the GUID primary key and each column, so a renamed column must be
    /// changed in both, as well as in SchemaDef and SchemaName. ExplicitColumns tells NPoco to map
    /// only properties marked with its Column attribute.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("PhoneBookSearchFrequentListingTag")]
    [Unique.Lib.NPoco.TableName("PhoneBookSearchFrequentListingTag")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")] public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("PhoneBookListingGUID")]
        [Unique.Lib.NPoco.Column("PhoneBookListingGUID")] public System.Guid PhoneBookListingGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Title")]
        [Unique.Lib.NPoco.Column("Title")] public string Title { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy; the Guids are value types and Title's string is
        /// immutable, so changing a field on the copy leaves the original untouched.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    #endregion
    #endregion

    #region [ Compare Helper Function ]
    public class Compare
    {
        /// <summary>
        /// Compares all three fields; string != compares Title by ordinal, case-sensitive value,
        /// and two null Titles match. A null first or second argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.PhoneBookListingGUID != second.PhoneBookListingGUID) return false;
            if (first.Title != second.Title) return false;
            return true;
        }
    }
    #endregion

    #region [ Query ]
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        #region [ Get Helper ]
        /// <summary>
        /// Builds a new helper on every call, so no helper state is shared between callers.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
        #endregion
    }
    #endregion
}
