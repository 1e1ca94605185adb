/*
 * Builds the column names of the NumberPlanDataSync table as strings, either bare or prefixed with
 * the table name for queries that join several tables. Each Fn method starts from a fixed column
 * string and, only when includeTableName is true, prepends "NumberPlanDataSync." to it. None of
 * them reads or writes any field, so a fresh instance and a shared one give the same results, and
 * the methods may be called in any order and any number of times. The strings repeat those in
 * SchemaDef of the same namespace, so both must be edited together.
 */
namespace Unique.DTO.Table.NumberPlanDataSync
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName; it is also the prefix that every Fn
        /// method below writes out by hand, so renaming the table means editing each of them as
        /// well.
        /// </summary>
        public string TableOrViewName()
        {
            return "NumberPlanDataSync";
        }

        /// <summary>
        /// With the default false, FnGUID() returns "GUID"; FnGUID(true) returns
        /// "NumberPlanDataSync.GUID". The prefix is joined with a plain dot and no brackets or
        /// quotes are added.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            // The prefix is a literal here, not a call to TableOrViewName, so the two must be kept
            // equal by hand.
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            // The result is never null or empty, whichever flag is passed.
            return fieldName;
        }
        /// <summary>
        /// FnSyncProjectGUID(true) gives "NumberPlanDataSync.SyncProjectGUID"; the column text
        /// matches the method name exactly, with no underscore.
        /// </summary>
        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            var fieldName = "SyncProjectGUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The method name has no underscore but the column does: FnProcessingState() returns
        /// "Processing_State", qualified "NumberPlanDataSync.Processing_State".
        /// </summary>
        public string FnProcessingState(bool includeTableName = false)
        {
            var fieldName = "Processing_State";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Same underscore mapping as above: "Record_State", or "NumberPlanDataSync.Record_State"
        /// when includeTableName is true.
        /// </summary>
        public string FnRecordState(bool includeTableName = false)
        {
            var fieldName = "Record_State";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Status" or "NumberPlanDataSync.Status"; this is the last of the five columns
        /// that have no _CAIRS twin.
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            var fieldName = "Status";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// First of the paired columns: from here on each plain name is followed by a method for
        /// its _CAIRS twin.
        /// </summary>
        public string FnNumberPlanMainGUID(bool includeTableName = false)
        {
            var fieldName = "NumberPlanMainGUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Appends _CAIRS to the column of the previous method, giving
        /// "NumberPlanDataSync.NumberPlanMainGUID_CAIRS" when qualified; the method name omits that
        /// underscore.
        /// </summary>
        public string FnNumberPlanMainGUIDCAIRS(bool includeTableName = false)
        {
            var fieldName = "NumberPlanMainGUID_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Column text is "Number_Plan_Name", with underscores between the words even though the
        /// method name has none.
        /// </summary>
        public string FnNumberPlanName(bool includeTableName = false)
        {
            var fieldName = "Number_Plan_Name";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Qualified result: "NumberPlanDataSync.Number_Plan_Name_CAIRS".
        /// </summary>
        public string FnNumberPlanNameCAIRS(bool includeTableName = false)
        {
            var fieldName = "Number_Plan_Name_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnNumberPlanType() returns "Number_Plan_Type" with the default flag.
        /// </summary>
        public string FnNumberPlanType(bool includeTableName = false)
        {
            var fieldName = "Number_Plan_Type";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Paired _CAIRS column for the plan type, "Number_Plan_Type_CAIRS".
        /// </summary>
        public string FnNumberPlanTypeCAIRS(bool includeTableName = false)
        {
            var fieldName = "Number_Plan_Type_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Like the GUID columns above, PrimaryBillingSiteGUID has no underscores, unlike most
        /// column names here.
        /// </summary>
        public string FnPrimaryBillingSiteGUID(bool includeTableName = false)
        {
            var fieldName = "PrimaryBillingSiteGUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "PrimaryBillingSiteGUID_CAIRS", so only the suffix carries an underscore.
        /// </summary>
        public string FnPrimaryBillingSiteGUIDCAIRS(bool includeTableName = false)
        {
            var fieldName = "PrimaryBillingSiteGUID_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnDialLength(true) gives "NumberPlanDataSync.Dial_Length".
        /// </summary>
        public string FnDialLength(bool includeTableName = false)
        {
            var fieldName = "Dial_Length";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnDialLengthCAIRS(bool includeTableName = false)
        {
            var fieldName = "Dial_Length_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Column text "Country_Code"; qualified "NumberPlanDataSync.Country_Code".
        /// </summary>
        public string FnCountryCode(bool includeTableName = false)
        {
            var fieldName = "Country_Code";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnCountryCodeCAIRS(bool includeTableName = false)
        {
            var fieldName = "Country_Code_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnAreaCode(bool includeTableName = false)
        {
            var fieldName = "Area_Code";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnAreaCodeCAIRS(bool includeTableName = false)
        {
            var fieldName = "Area_Code_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Column text "Directory_Number_Mask"; the method name keeps none of its underscores.
        /// </summary>
        public string FnDirectoryNumberMask(bool includeTableName = false)
        {
            var fieldName = "Directory_Number_Mask";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryNumberMaskCAIRS(bool includeTableName = false)
        {
            var fieldName = "Directory_Number_Mask_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// DSN stays upper case in the column text: "DSN_Exchange", qualified
        /// "NumberPlanDataSync.DSN_Exchange".
        /// </summary>
        public string FnDSNExchange(bool includeTableName = false)
        {
            var fieldName = "DSN_Exchange";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnDSNExchangeCAIRS(bool includeTableName = false)
        {
            var fieldName = "DSN_Exchange_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Months_Before_Reuse"; only the name is given here, with no type or range.
        /// </summary>
        public string FnMonthsBeforeReuse(bool includeTableName = false)
        {
            var fieldName = "Months_Before_Reuse";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnMonthsBeforeReuseCAIRS(bool includeTableName = false)
        {
            var fieldName = "Months_Before_Reuse_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Single-word column, so plain and method spellings agree: "Official".
        /// </summary>
        public string FnOfficial(bool includeTableName = false)
        {
            var fieldName = "Official";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnOfficialCAIRS(bool includeTableName = false)
        {
            var fieldName = "Official_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The column text is "Cairs_Prefix", in mixed case, unlike the upper-case _CAIRS suffix.
        /// </summary>
        public string FnCairsPrefix(bool includeTableName = false)
        {
            var fieldName = "Cairs_Prefix";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Its twin therefore reads "Cairs_Prefix_CAIRS", with the word in two cases.
        /// </summary>
        public string FnCairsPrefixCAIRS(bool includeTableName = false)
        {
            var fieldName = "Cairs_Prefix_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnSwitchPrefix(bool includeTableName = false)
        {
            var fieldName = "Switch_Prefix";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnSwitchPrefixCAIRS(bool includeTableName = false)
        {
            var fieldName = "Switch_Prefix_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnBaseDigits(bool includeTableName = false)
        {
            var fieldName = "Base_Digits";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnBaseDigitsCAIRS(bool includeTableName = false)
        {
            var fieldName = "Base_Digits_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The digits stay in the name: "Interface_911_Prefix", qualified
        /// "NumberPlanDataSync.Interface_911_Prefix".
        /// </summary>
        public string FnInterface911Prefix(bool includeTableName = false)
        {
            var fieldName = "Interface_911_Prefix";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnInterface911PrefixCAIRS(bool includeTableName = false)
        {
            var fieldName = "Interface_911_Prefix_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Longest column text in the table, "Standard_Directory_Link_Option".
        /// </summary>
        public string FnStandardDirectoryLinkOption(bool includeTableName = false)
        {
            var fieldName = "Standard_Directory_Link_Option";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnStandardDirectoryLinkOptionCAIRS(bool includeTableName = false)
        {
            var fieldName = "Standard_Directory_Link_Option_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnStandardDirectoryPrefix(bool includeTableName = false)
        {
            var fieldName = "Standard_Directory_Prefix";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Last method; a column added to the table needs both a method here and a constant in
        /// SchemaDef, since nothing ties the two lists together.
        /// </summary>
        public string FnStandardDirectoryPrefixCAIRS(bool includeTableName = false)
        {
            var fieldName = "Standard_Directory_Prefix_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanDataSync." + fieldName;
            }
            return fieldName;
        }
    }
}
