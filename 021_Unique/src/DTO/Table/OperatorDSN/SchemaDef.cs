/*
 * Gathers the OperatorDSN table name and its fifteen column names as constants in SchemaDef.
 * SchemaName mirrors each constant as a method that returns the bare column name, or the table
 * name, a dot and the column name when includeTableName is true. DTOBasic's attributes and Query's
 * helper type both depend on these, so renaming a column means editing one constant here. No
 * method keeps any state.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OperatorDSN
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OperatorDSN";

        /// <summary>
        /// Seven of these names equal their property names: GUID, Keyword, City, StateGUID,
        /// CountryGUID, RegionGUID and Notes. The other eight add underscores.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdDSNListing = "DSN_Listing";
        public const string FdKeyword = "Keyword";
        public const string FdCity = "City";
        public const string FdStateGUID = "StateGUID";
        public const string FdCommercialExchange = "Commercial_Exchange";
        public const string FdDSNTelephone = "DSN_Telephone";
        public const string FdDSNOperatorNumber = "DSN_Operator_Number";
        public const string FdCountryGUID = "CountryGUID";
        /// <summary>
        /// The property Is4Wire becomes the column Is_4_Wire, with an underscore on each side of
        /// the digit, so deriving the column name from the property name would get it wrong.
        /// </summary>
        public const string FdIs4Wire = "Is_4_Wire";
        public const string FdPublishListing = "Publish_Listing";
        public const string FdProtectedRecord = "Protected_Record";
        public const string FdPerMinuteRate = "Per_Minute_Rate";
        public const string FdRegionGUID = "RegionGUID";
        public const string FdNotes = "Notes";
    }


    /// <summary>
    /// The class holds no fields and each method reads SchemaDef constants, so any instance gives
    /// the same results.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns "OperatorDSN.GUID", which keeps it
        /// apart from other tables' GUID columns within one statement.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnDSNListing(true) gives "OperatorDSN.DSN_Listing". The prefix is joined with a single
        /// dot and nothing is quoted or bracketed.
        /// </summary>
        public string FnDSNListing(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdDSNListing;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnKeyword(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdKeyword;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnCity(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdCity;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// The three nullable foreign-key columns, StateGUID, CountryGUID and RegionGUID, follow
        /// the same pattern, so with true this one returns "OperatorDSN.StateGUID".
        /// </summary>
        public string FnStateGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdStateGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnCommercialExchange(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdCommercialExchange;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnDSNTelephone(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdDSNTelephone;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnDSNOperatorNumber(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdDSNOperatorNumber;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnCountryGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdCountryGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// FnIs4Wire(true) returns "OperatorDSN.Is_4_Wire", and FnIs4Wire() returns just
        /// "Is_4_Wire".
        /// </summary>
        public string FnIs4Wire(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdIs4Wire;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnPublishListing(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdPublishListing;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnProtectedRecord(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdProtectedRecord;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// Returns "Per_Minute_Rate", or "OperatorDSN.Per_Minute_Rate" when includeTableName is
        /// true; the default leaves the name unqualified.
        /// </summary>
        public string FnPerMinuteRate(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdPerMinuteRate;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        public string FnRegionGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdRegionGUID;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// This is the last of the fifteen column methods; a new column needs a constant in
        /// SchemaDef and a matching method here.
        /// </summary>
        public string FnNotes(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdNotes;
            if (includeTableName)
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            return fieldName;
        }

    }
}
