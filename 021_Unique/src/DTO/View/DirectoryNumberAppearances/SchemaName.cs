/*
 * Returns the names held in SchemaDef through instance methods, one per column, each optionally
 * prefixed with the view name and a dot where a column must be qualified. The class holds no
 * state, so any instance gives the same results, and calls may come in any order. Names are
 * returned bare, with no brackets or quotes around either part.
 */
namespace Unique.DTO.View.DirectoryNumberAppearances
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// With the default false, the bare name comes back, and FnGUID(true) returns
        /// "DirectoryNumberAppearances.GUID". Every Fn method below follows this same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdGUID;
            // Only true changes the result, and the prefix is joined with a single dot and no
            // spaces.
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdSwitchGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryLineGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnPrimaryNumber(bool includeTableName = false)
        {
            string rent = SchemaDef.FdPrimaryNumber;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// FnPort(true) yields "DirectoryNumberAppearances.Port", and FnButtonNumber(true) yields
        /// "DirectoryNumberAppearances.Button_Number" with its underscore.
        /// </summary>
        public string FnPort(bool includeTableName = false)
        {
            string rent = SchemaDef.FdPort;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnButtonNumber(bool includeTableName = false)
        {
            string rent = SchemaDef.FdButtonNumber;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnButtonType(bool includeTableName = false)
        {
            string rent = SchemaDef.FdButtonType;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string rent = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            string rent = SchemaDef.FdNumberPlanListingGUID;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
        /// <summary>
        /// The method name drops the underscores but the result keeps them: FnIsPrimaryAppearance()
        /// returns "Is_Primary_Appearance".
        /// </summary>
        public string FnIsPrimaryAppearance(bool includeTableName = false)
        {
            string rent = SchemaDef.FdIsPrimaryAppearance;
            if (includeTableName)
            {
                rent = SchemaDef.TableOrViewName + "." + rent;
            }
            return rent;
        }
    }
}
