/*
 * Provides the NumberPlanAlternateRangeListing table and column names: SchemaDef holds them as
 * compile-time constants, and SchemaName has instance methods that return the same text,
 * optionally prefixed with the table name. AlternateListingDirectoryNumber's column is
 * Alternate_Listing_Directory_Number, so the property name cannot stand in for it in SQL.
 */
namespace Unique.DTO.Table.NumberPlanAlternateRangeListing
{
    public class SchemaDef
    {
        #region definition
        public const string TableOrViewName = "NumberPlanAlternateRangeListing";
        public const string FdGUID = "GUID";
        public const string FdAlternateListingDirectoryNumber = "Alternate_Listing_Directory_Number";
        public const string FdNumberPlanAlternateRangeGUID = "NumberPlanAlternateRangeGUID";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        #endregion
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return (SchemaDef.TableOrViewName);
        }

        /// <summary>
        /// Passing true gives "NumberPlanAlternateRangeListing.GUID", while false or no argument
        /// gives "GUID"; every Fn method here joins the names with a plain dot and no quoting.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return (result);
        }

        /// <summary>
        /// With true this yields
        /// "NumberPlanAlternateRangeListing.Alternate_Listing_Directory_Number".
        /// </summary>
        public string FnAlternateListingDirectoryNumber(bool includeTableName = false)
        {
            string result = SchemaDef.FdAlternateListingDirectoryNumber;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return (result);
        }

        public string FnNumberPlanAlternateRangeGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdNumberPlanAlternateRangeGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return (result);
        }

        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdNumberPlanListingGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }
            return (result);
        }
    }
}
