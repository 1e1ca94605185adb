/*
 * Names the OperatorDSNList view and its fifteen columns, the same set DTOBasic in this namespace
 * maps. SchemaDef exposes them as public constants, usable in attribute arguments or switch
 * labels. SchemaName exposes them through methods whose optional includeTableName argument chooses
 * between the bare column name and the view-qualified form. The two classes are independent and
 * each hard-codes the strings, so their values have to be kept equal by hand.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.OperatorDSNList
{
    /// <summary>
    /// These are const fields, so other assemblies that reference them compile the value in and
    /// need rebuilding when one changes.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "OperatorDSNList";
        public const string FdGUID = "GUID";
        public const string FdDSNListing = "DSN_Listing";
        public const string FdKeyword = "Keyword";
        public const string FdCity = "City";
        public const string FdState = "State";
        public const string FdCommercialExchange = "Commercial_Exchange";
        public const string FdDSNTelephone = "DSN_Telephone";
        public const string FdDSNOperatorNumber = "DSN_Operator_Number";
        public const string FdCountry = "Country";
        public const string FdIs4Wire = "Is_4_Wire";
        public const string FdPublishListing = "Publish_Listing";
        public const string FdProtectedRecord = "Protected_Record";
        public const string FdPerMinuteRate = "Per_Minute_Rate";
        public const string FdRegion = "Region";
        public const string FdNotes = "Notes";
    }


    /// <summary>
    /// SchemaName keeps no state, so any instance gives the same results and one can be shared
    /// freely.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns its own literal rather than SchemaDef.TableOrViewName; both hold
        /// "OperatorDSNList".
        /// </summary>
        public string TableOrViewName()
        {
            return "OperatorDSNList";
        }


        public string FnGUID(bool includeTableName = false)
        {
            string tmp = "GUID";

            // When includeTableName is false the bare name comes back unchanged, and false is the
            // default for every Fn method here.
            if (includeTableName)
            {
                // Qualifying goes through TableOrViewName(), so FnGUID(true) returns
                // "OperatorDSNList.GUID".
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnDSNListing(bool includeTableName = false)
        {
            string tmp = "DSN_Listing";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnKeyword(bool includeTableName = false)
        {
            string tmp = "Keyword";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnCity(bool includeTableName = false)
        {
            string tmp = "City";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnState(bool includeTableName = false)
        {
            string tmp = "State";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// FnCommercialExchange(true) yields "OperatorDSNList.Commercial_Exchange": the dotted
        /// prefix followed by the column name exactly as SchemaDef.FdCommercialExchange spells it.
        /// </summary>
        public string FnCommercialExchange(bool includeTableName = false)
        {
            string tmp = "Commercial_Exchange";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnDSNTelephone(bool includeTableName = false)
        {
            string tmp = "DSN_Telephone";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnDSNOperatorNumber(bool includeTableName = false)
        {
            string tmp = "DSN_Operator_Number";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnCountry(bool includeTableName = false)
        {
            string tmp = "Country";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// The method name drops the underscores that the column keeps, so FnIs4Wire(true) returns
        /// "OperatorDSNList.Is_4_Wire".
        /// </summary>
        public string FnIs4Wire(bool includeTableName = false)
        {
            string tmp = "Is_4_Wire";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnPublishListing(bool includeTableName = false)
        {
            string tmp = "Publish_Listing";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnProtectedRecord(bool includeTableName = false)
        {
            string tmp = "Protected_Record";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// FnPerMinuteRate() returns "Per_Minute_Rate", the column that DTOBasic maps to its
        /// nullable decimal PerMinuteRate.
        /// </summary>
        public string FnPerMinuteRate(bool includeTableName = false)
        {
            string tmp = "Per_Minute_Rate";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        public string FnRegion(bool includeTableName = false)
        {
            string tmp = "Region";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }

        /// <summary>
        /// Notes is the last of the fifteen, and FnNotes(true) returns "OperatorDSNList.Notes".
        /// Nothing quotes or escapes the names, so callers get them verbatim.
        /// </summary>
        public string FnNotes(bool includeTableName = false)
        {
            string tmp = "Notes";

            if (includeTableName)
            {
                tmp = TableOrViewName() + "." + tmp;
            }

            return tmp;
        }
    }
}
