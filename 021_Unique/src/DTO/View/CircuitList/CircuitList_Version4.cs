/*
 * Supplies the column names of a table or view called CircuitList in two forms: compile-time
 * constants in SchemaDef and instance methods in SchemaName that can prefix each name with the
 * table name. SchemaDef holds only string constants and no logic. SchemaName has no state, so any
 * instance gives the same answers and its methods can be called in any order. Each SchemaName
 * method starts from a fixed bare column name and, when asked, returns it in the dotted
 * "CircuitList.Column" form. The two classes spell the same names separately, so a rename in one
 * must be repeated by hand in the other.
 */
using Unique;

#pragma warning disable 1591 // disable warning CS1591: "There is no XML comment for parameter"

namespace Unique.DTO.View.CircuitList 
{
    /// <summary>
    /// Holds only public const strings, one per column plus TableOrViewName, so it is used through
    /// the type name and needs no instance. C# copies const values into every caller at compile
    /// time, so a changed value reaches other assemblies only after they are rebuilt.
    /// </summary>
    public class SchemaDef 
    {
        // strings to avoid "magic strings"
        public const string TableOrViewName = @"CircuitList";
        /// <summary>
        /// Each Fd constant is the bare column name with no table prefix. The qualified form is
        /// TableOrViewName, a dot and the constant, which gives "CircuitList.GUID" here and matches
        /// what SchemaName.FnGUID(true) returns.
        /// </summary>
        public const string FdGUID = @"GUID";
        /// <summary>
        /// The constant text uses underscores where the identifier does not, so FdCircuitName
        /// yields "Circuit_Name". Queries receive the string value, never the C# identifier.
        /// </summary>
        public const string FdCircuitName = @"Circuit_Name";
        public const string FdCircuitTypeGUID = @"CircuitTypeGUID";
        public const string FdSiteGUID = @"SiteGUID";
        public const string FdOrganizationGUID = @"OrganizationGUID";
        public const string FdSite = @"Site";
        public const string FdResourceManagerGUID = @"ResourceManagerGUID";
        public const string FdOrganizationPath = @"Organization_Path";
        public const string FdOrganizationName = @"Organization_Name";
        /// <summary>
        /// FdCircuitType holds "Circuit_Type" while FdCircuitTypeGUID holds "CircuitTypeGUID". They
        /// differ in underscores as well as suffix, so one cannot be built from the other by
        /// appending "GUID".
        /// </summary>
        public const string FdCircuitType = @"Circuit_Type";
        public const string FdBillingAccountGUID = @"BillingAccountGUID";
        public const string FdAccountNumber = @"Account_Number";
        public const string FdBillingStartDate = @"Billing_Start_Date";
        public const string FdBillingEndDate = @"Billing_End_Date";
        public const string FdLocalCircuitID = @"Local_Circuit_ID";
        public const string FdBuildingGUID = @"BuildingGUID";
        public const string FdBuildingName = @"Building_Name";
        public const string FdFirstConnectionName = @"First_Connection_Name";
        public const string FdFirstPathNumber = @"First_Path_Number";
        public const string FdFloor = @"Floor";
        public const string FdRoom = @"Room";
        /// <summary>
        /// The value matches the identifier after the Fd prefix exactly, with no underscores added,
        /// unlike most names here that are built from several words.
        /// </summary>
        public const string FdTCOGuidResolved = @"TCOGuidResolved";
        public const string FdSubscriberGUID = @"SubscriberGUID";
        public const string FdCircuitDescription = @"Circuit_Description";
        public const string FdDefaultNeededPaths = @"Default_Needed_Paths";
        public const string FdTroubleRestorationPriority = @"Trouble_Restoration_Priority";
        public const string FdBandwidth = @"Bandwidth";
        /// <summary>
        /// The numbered Circuit_Misc constants run from 1 to 40 with no gap. Each value is
        /// "Circuit_Misc_" followed by the same number as in its identifier.
        /// </summary>
        public const string FdCircuitMisc1 = @"Circuit_Misc_1";
        public const string FdCircuitMisc2 = @"Circuit_Misc_2";
        public const string FdCircuitMisc3 = @"Circuit_Misc_3";
        public const string FdCircuitMisc4 = @"Circuit_Misc_4";
        public const string FdCircuitMisc5 = @"Circuit_Misc_5";
        public const string FdCircuitMisc6 = @"Circuit_Misc_6";
        public const string FdCircuitMisc7 = @"Circuit_Misc_7";
        public const string FdCircuitMisc8 = @"Circuit_Misc_8";
        public const string FdCircuitMisc9 = @"Circuit_Misc_9";
        public const string FdCircuitMisc10 = @"Circuit_Misc_10";
        /// <summary>
        /// FdOfficial sits between Misc10 and Misc11. Declaration order has no effect on any const
        /// value, so moving it changes nothing at run time.
        /// </summary>
        public const string FdOfficial = @"Official";
        public const string FdCircuitMisc11 = @"Circuit_Misc_11";
        public const string FdCircuitMisc12 = @"Circuit_Misc_12";
        public const string FdCircuitMisc13 = @"Circuit_Misc_13";
        public const string FdCircuitMisc14 = @"Circuit_Misc_14";
        public const string FdCircuitMisc15 = @"Circuit_Misc_15";
        public const string FdCircuitMisc16 = @"Circuit_Misc_16";
        public const string FdCircuitMisc17 = @"Circuit_Misc_17";
        public const string FdCircuitMisc18 = @"Circuit_Misc_18";
        public const string FdCircuitMisc19 = @"Circuit_Misc_19";
        public const string FdCircuitMisc20 = @"Circuit_Misc_20";
        /// <summary>
        /// FdNotes likewise sits between Misc20 and Misc21. SchemaName lists its methods in this
        /// same order, which makes the two classes easy to compare line by line.
        /// </summary>
        public const string FdNotes = @"Notes";
        public const string FdCircuitMisc21 = @"Circuit_Misc_21";
        public const string FdCircuitMisc22 = @"Circuit_Misc_22";
        public const string FdCircuitMisc23 = @"Circuit_Misc_23";
        public const string FdCircuitMisc24 = @"Circuit_Misc_24";
        public const string FdCircuitMisc25 = @"Circuit_Misc_25";
        public const string FdCircuitMisc26 = @"Circuit_Misc_26";
        public const string FdCircuitMisc27 = @"Circuit_Misc_27";
        public const string FdCircuitMisc28 = @"Circuit_Misc_28";
        public const string FdCircuitMisc29 = @"Circuit_Misc_29";
        public const string FdCircuitMisc30 = @"Circuit_Misc_30";
        public const string FdCircuitMisc31 = @"Circuit_Misc_31";
        public const string FdCircuitMisc32 = @"Circuit_Misc_32";
        public const string FdCircuitMisc33 = @"Circuit_Misc_33";
        public const string FdCircuitMisc34 = @"Circuit_Misc_34";
        public const string FdCircuitMisc35 = @"Circuit_Misc_35";
        public const string FdCircuitMisc36 = @"Circuit_Misc_36";
        public const string FdCircuitMisc37 = @"Circuit_Misc_37";
        public const string FdCircuitMisc38 = @"Circuit_Misc_38";
        public const string FdCircuitMisc39 = @"Circuit_Misc_39";
        /// <summary>
        /// Circuit_Misc_40 is the last numbered column. Adding a 41st needs a constant here and a
        /// matching FnCircuitMisc41 in SchemaName, because neither class derives its names from the
        /// other.
        /// </summary>
        public const string FdCircuitMisc40 = @"Circuit_Misc_40";

    }

    /// <summary>
    /// Has no fields, so every method depends only on its argument and all instances behave alike.
    /// Each Fn method returns its bare column name by default, and "CircuitList." joined to that
    /// name when includeTableName is true. The prefix is written as a literal inside each method
    /// rather than taken from TableOrViewName(), so renaming the table means editing every method.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but as its own literal, so the two
        /// values must be kept equal by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "CircuitList";
        }

        /// <summary>
        /// Example: FnGUID() and FnGUID(false) both return "GUID", while FnGUID(true) reassigns
        /// columnName to "CircuitList.GUID". Nothing is quoted or bracketed, so the caller adds any
        /// delimiters the query text needs.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            // This branch is the only thing that changes the result. No path returns null or an
            // empty string.
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Circuit_Name", or "CircuitList.Circuit_Name" when the argument is true. The
        /// underscore in the column name does not appear in the method name.
        /// </summary>
        public string FnCircuitName(bool includeTableName = false)
        {
            string columnName = "Circuit_Name";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Gives "CircuitTypeGUID" or "CircuitList.CircuitTypeGUID", the same text as
        /// SchemaDef.FdCircuitTypeGUID.
        /// </summary>
        public string FnCircuitTypeGUID(bool includeTableName = false)
        {
            string columnName = "CircuitTypeGUID";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// With true the result is "CircuitList.SiteGUID", which is 20 characters: 12 for the
        /// prefix including the dot and 8 for the name.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string columnName = "SiteGUID";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "OrganizationGUID". Its qualified form differs from the bare one only by the
        /// fixed twelve-character prefix.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string columnName = "OrganizationGUID";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Site", which is a different string from FnSiteGUID's "SiteGUID". Both appear as
        /// separate names in this schema.
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string columnName = "Site";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "ResourceManagerGUID", or the same text after "CircuitList." when the argument
        /// is true.
        /// </summary>
        public string FnResourceManagerGUID(bool includeTableName = false)
        {
            string columnName = "ResourceManagerGUID";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// FnOrganizationPath(true) joins "CircuitList." and "Organization_Path" into
        /// "CircuitList.Organization_Path". The method does not touch a database or check that the
        /// column exists.
        /// </summary>
        public string FnOrganizationPath(bool includeTableName = false)
        {
            string columnName = "Organization_Path";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Gives "Organization_Name". It is separate from FnOrganizationPath, and nothing here
        /// relates the two columns.
        /// </summary>
        public string FnOrganizationName(bool includeTableName = false)
        {
            string columnName = "Organization_Name";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Circuit_Type", with an underscore, unlike FnCircuitTypeGUID's
        /// "CircuitTypeGUID".
        /// </summary>
        public string FnCircuitType(bool includeTableName = false)
        {
            string columnName = "Circuit_Type";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Gives "BillingAccountGUID" or "CircuitList.BillingAccountGUID".
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string columnName = "BillingAccountGUID";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Account_Number". The result is only a name; no account value is read or
        /// checked.
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            string columnName = "Account_Number";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Only the column name "Billing_Start_Date" is returned. Dates themselves are not read or
        /// formatted here.
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            string columnName = "Billing_Start_Date";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Billing_End_Date" or its qualified form. Nothing here links it to
        /// Billing_Start_Date.
        /// </summary>
        public string FnBillingEndDate(bool includeTableName = false)
        {
            string columnName = "Billing_End_Date";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// The identifier ends in "ID" while the column text ends in "_ID", giving
        /// "Local_Circuit_ID".
        /// </summary>
        public string FnLocalCircuitID(bool includeTableName = false)
        {
            string columnName = "Local_Circuit_ID";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "BuildingGUID", or "CircuitList.BuildingGUID" when the argument is true.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string columnName = "BuildingGUID";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Building_Name". It keeps the same case as written, since no method here changes
        /// letter case.
        /// </summary>
        public string FnBuildingName(bool includeTableName = false)
        {
            string columnName = "Building_Name";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Gives "First_Connection_Name" or "CircuitList.First_Connection_Name".
        /// </summary>
        public string FnFirstConnectionName(bool includeTableName = false)
        {
            string columnName = "First_Connection_Name";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// The returned "First_Path_Number" is a column name, not a number. No method here parses
        /// or returns numeric values.
        /// </summary>
        public string FnFirstPathNumber(bool includeTableName = false)
        {
            string columnName = "First_Path_Number";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Floor". Short names like this and "Room" follow the same prefix rule as every
        /// other method.
        /// </summary>
        public string FnFloor(bool includeTableName = false)
        {
            string columnName = "Floor";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Room" or "CircuitList.Room".
        /// </summary>
        public string FnRoom(bool includeTableName = false)
        {
            string columnName = "Room";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "TCOGuidResolved" unchanged, mixed case included.
        /// </summary>
        public string FnTCOGuidResolved(bool includeTableName = false)
        {
            string columnName = "TCOGuidResolved";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Gives "SubscriberGUID" or "CircuitList.SubscriberGUID".
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string columnName = "SubscriberGUID";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Circuit_Description". With true the result is
        /// "CircuitList.Circuit_Description".
        /// </summary>
        public string FnCircuitDescription(bool includeTableName = false)
        {
            string columnName = "Circuit_Description";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Gives "Default_Needed_Paths" or "CircuitList.Default_Needed_Paths". The value stored in
        /// that column is not read here.
        /// </summary>
        public string FnDefaultNeededPaths(bool includeTableName = false)
        {
            string columnName = "Default_Needed_Paths";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Trouble_Restoration_Priority". Any ordering by priority is left to the caller,
        /// which only receives the name.
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false)
        {
            string columnName = "Trouble_Restoration_Priority";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Bandwidth" as written. No unit or conversion is attached to the name.
        /// </summary>
        public string FnBandwidth(bool includeTableName = false)
        {
            string columnName = "Bandwidth";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// The FnCircuitMisc methods cover 1 to 40, and FnCircuitMisc1(true) yields
        /// "CircuitList.Circuit_Misc_1". No method takes the number as a parameter, so picking a
        /// column by index means choosing among these methods or the matching SchemaDef constants.
        /// </summary>
        public string FnCircuitMisc1(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_1";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc2(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_2";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc3(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_3";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc4(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_4";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc5(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_5";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc6(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_6";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc7(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_7";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc8(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_8";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc9(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_9";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Two-digit numbers follow the same pattern, as in "Circuit_Misc_10". There is no zero
        /// padding, so as plain strings "Circuit_Misc_1" sorts directly before "Circuit_Misc_10"
        /// and well before "Circuit_Misc_2".
        /// </summary>
        public string FnCircuitMisc10(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_10";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Sits between FnCircuitMisc10 and FnCircuitMisc11, matching the order in SchemaDef.
        /// Method order has no effect on results.
        /// </summary>
        public string FnOfficial(bool includeTableName = false)
        {
            string columnName = "Official";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc11(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_11";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc12(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_12";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc13(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_13";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc14(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_14";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc15(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_15";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Circuit_Misc_16". Like its neighbours, it differs from the others only in the
        /// number inside the literal.
        /// </summary>
        public string FnCircuitMisc16(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_16";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc17(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_17";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc18(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_18";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc19(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_19";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc20(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_20";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Notes", placed between the 20th and 21st numbered methods as in SchemaDef.
        /// </summary>
        public string FnNotes(bool includeTableName = false)
        {
            string columnName = "Notes";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc21(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_21";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc22(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_22";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc23(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_23";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc24(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_24";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc25(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_25";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc26(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_26";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc27(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_27";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc28(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_28";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc29(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_29";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Gives "Circuit_Misc_30" or "CircuitList.Circuit_Misc_30".
        /// </summary>
        public string FnCircuitMisc30(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_30";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc31(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_31";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc32(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_32";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc33(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_33";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc34(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_34";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc35(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_35";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc36(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_36";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc37(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_37";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc38(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_38";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        public string FnCircuitMisc39(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_39";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// The last method. Its literal "Circuit_Misc_40" must stay equal to
        /// SchemaDef.FdCircuitMisc40, because nothing in the code ties the two together.
        /// </summary>
        public string FnCircuitMisc40(bool includeTableName = false)
        {
            string columnName = "Circuit_Misc_40";
            if (includeTableName)
            {
                columnName = "CircuitList." + columnName;
            }
            return columnName;
        }

	}

}
