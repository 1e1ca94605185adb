/*
 * Names the PhoneBookSearchCriteria table and its columns in two parallel forms, so query code can
 * avoid typing raw identifiers. SchemaDef holds compile-time string constants, which can be used
 * in attributes and switch labels. SchemaName offers one instance method per column that returns
 * the bare column name or, when asked, the name prefixed with the table name and a dot. Neither
 * class holds state or reads the other, and both repeat the same literals, so a column rename has
 * to be made in both places to keep them in step.
 */
using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PhoneBookSearchCriteria
{
    #region [ Data Dictionary ]

    #region [ Schema Names ]
    /// <summary>
    /// Each constant's value is the exact column name as stored in the database, not a display
    /// label; the Fd prefix marks a field name and TableOrViewName is the table itself. Because
    /// these are const, their values are copied into any compiled code that uses them, so
    /// assemblies referencing a changed value need rebuilding to see it.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must stay equal to the string returned by SchemaName.TableOrViewName() and to the prefix
        /// written in every SchemaName method below.
        /// </summary>
        public const String TableOrViewName = "PhoneBookSearchCriteria";
        /// <summary>
        /// The value GUID is also the key column name in the PhoneBookSearchFrequentListingTag
        /// schema, so a query touching both tables should use a qualified name such as
        /// SchemaName.FnGUID(true) to avoid ambiguity.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Column names do not follow one pattern: key columns like SiteGUID have no underscores
        /// while others like Search_All do, so callers should take names from these constants
        /// rather than build them from property names.
        /// </summary>
        public const string FdSearchAll = "Search_All";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdPhoneBookSectionGUID = "PhoneBookSectionGUID";
        public const string FdPhoneBookSectionText = "Phone_Book_Section_Text";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdOrganizationText = "Organization_Text";
        public const string FdTelephoneNumber = "Telephone_Number";
        public const string FdPersonnel = "Personnel";
        public const string FdJobTitle = "Job_Title";
        public const string FdOfficeSymbol = "Office_Symbol";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdRoom = "Room";
        public const string FdKeyword = "Keyword";
        public const string FdPublishListing = "Publish_Listing";
        public const string FdCivilianTelephoneNumber = "Civilian_Telephone_Number";
        public const string FdContactPhoneNumber = "Contact_Phone_Number";
        public const string FdSubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// String here and string above are the same System.String type, so the mixed spelling
        /// changes nothing about these constants.
        /// </summary>
        public const String FdPhoneBookMiscellaneous1 = "Phone_Book_Miscellaneous_1";
        public const String FdPhoneBookMiscellaneous2 = "Phone_Book_Miscellaneous_2";
        public const String FdPhoneBookMiscellaneous3 = "Phone_Book_Miscellaneous_3";
        public const String FdPhoneBookMiscellaneous4 = "Phone_Book_Miscellaneous_4";
        public const String FdPhoneBookMiscellaneous5 = "Phone_Book_Miscellaneous_5";
        /// <summary>
        /// Phone_Book_Memo follows the five numbered Phone_Book_Miscellaneous columns; the numbered
        /// groups run 1 to 5 here, 1 to 10 for Directory_Misc and 1 to 20 for Set_Misc.
        /// </summary>
        public const String FdPhoneBookMemo = "Phone_Book_Memo";
        /// <summary>
        /// Numbering has no zero padding, so Directory_Misc_10 sorts before Directory_Misc_2 in
        /// plain text order; code that builds these names from an index must format the number
        /// without leading zeros.
        /// </summary>
        public const String FdDirectoryMisc1 = "Directory_Misc_1";
        public const String FdDirectoryMisc2 = "Directory_Misc_2";
        public const String FdDirectoryMisc3 = "Directory_Misc_3";
        public const String FdDirectoryMisc4 = "Directory_Misc_4";
        public const String FdDirectoryMisc5 = "Directory_Misc_5";
        public const String FdDirectoryMisc6 = "Directory_Misc_6";
        public const String FdDirectoryMisc7 = "Directory_Misc_7";
        public const String FdDirectoryMisc8 = "Directory_Misc_8";
        public const String FdDirectoryMisc9 = "Directory_Misc_9";
        public const String FdDirectoryMisc10 = "Directory_Misc_10";
        /// <summary>
        /// The Set_Misc columns go up to Set_Misc_20; an index outside 1 to 20 has no matching
        /// constant here and no method in SchemaName.
        /// </summary>
        public const String FdSetMisc1 = "Set_Misc_1";
        public const String FdSetMisc2 = "Set_Misc_2";
        public const String FdSetMisc3 = "Set_Misc_3";
        public const String FdSetMisc4 = "Set_Misc_4";
        public const String FdSetMisc5 = "Set_Misc_5";
        public const String FdSetMisc6 = "Set_Misc_6";
        public const String FdSetMisc7 = "Set_Misc_7";
        public const String FdSetMisc8 = "Set_Misc_8";
        public const String FdSetMisc9 = "Set_Misc_9";
        public const String FdSetMisc10 = "Set_Misc_10";
        public const String FdSetMisc11 = "Set_Misc_11";
        public const String FdSetMisc12 = "Set_Misc_12";
        public const String FdSetMisc13 = "Set_Misc_13";
        public const String FdSetMisc14 = "Set_Misc_14";
        public const String FdSetMisc15 = "Set_Misc_15";
        public const String FdSetMisc16 = "Set_Misc_16";
        public const String FdSetMisc17 = "Set_Misc_17";
        public const String FdSetMisc18 = "Set_Misc_18";
        public const String FdSetMisc19 = "Set_Misc_19";
        public const String FdSetMisc20 = "Set_Misc_20";
        public const string FdFrequentSearchTag = "Frequent_Search_Tag";
    }

    /// <summary>
    /// Returns the same names as SchemaDef through instance methods, so callers need an object of
    /// this type; as in the tag table's Query, a SchemaName type can also be handed to
    /// InstanceTableQuery as a type argument. No method reads or writes any field, and each builds
    /// its result from literals alone, so calls can come in any order.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the literal table name rather than SchemaDef.TableOrViewName, so the two must be
        /// edited together; the result carries no schema prefix or quoting.
        /// </summary>
        public string TableOrViewName()
        {
            return "PhoneBookSearchCriteria";
        }
        /// <summary>
        /// Pattern shared by every Fn method: with the default false, FnGUID() returns GUID; with
        /// true, FnGUID(true) returns PhoneBookSearchCriteria.GUID, ready for a SELECT or WHERE
        /// clause that involves more than one table.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";
            // The prefix is written out here instead of calling TableOrViewName(), and no brackets
            // or quotes are added, so a caller whose SQL needs quoted identifiers must add them
            // around each part itself.
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// Example: FnSearchAll(true) gives PhoneBookSearchCriteria.Search_All; the underscore
        /// stays because the column name has one, unlike the method name.
        /// </summary>
        public string FnSearchAll(bool includeTableName = false)
        {
            string result = "Search_All";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = "SiteGUID";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnPhoneBookSectionGUID(bool includeTableName = false)
        {
            string result = "PhoneBookSectionGUID";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// Returns Phone_Book_Section_Text, a column distinct from PhoneBookSectionGUID;
        /// Organization_Text and OrganizationGUID form a similar pair further down.
        /// </summary>
        public string FnPhoneBookSectionText(bool includeTableName = false)
        {
            string result = "Phone_Book_Section_Text";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string result = "OrganizationGUID";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnOrganizationText(bool includeTableName = false)
        {
            string result = "Organization_Text";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// Returns Telephone_Number, which differs from Civilian_Telephone_Number and
        /// Contact_Phone_Number further down; picking the wrong method targets a different column
        /// with no compile-time warning, since all of them return plain strings.
        /// </summary>
        public string FnTelephoneNumber(bool includeTableName = false)
        {
            string result = "Telephone_Number";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnPersonnel(bool includeTableName = false)
        {
            string result = "Personnel";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnJobTitle(bool includeTableName = false)
        {
            string result = "Job_Title";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string result = "Office_Symbol";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// Column names ending in GUID are returned exactly as declared, e.g. FnBuildingGUID(true)
        /// gives PhoneBookSearchCriteria.BuildingGUID.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string result = "BuildingGUID";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnRoom(bool includeTableName = false)
        {
            string result = "Room";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnKeyword(bool includeTableName = false)
        {
            string result = "Keyword";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// Publish_Listing is returned as a name only; nothing in this class knows the column's
        /// type, so any value filtering is up to the calling query.
        /// </summary>
        public string FnPublishListing(bool includeTableName = false)
        {
            string result = "Publish_Listing";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnCivilianTelephoneNumber(bool includeTableName = false)
        {
            string result = "Civilian_Telephone_Number";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string result = "Contact_Phone_Number";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string result = "SubscriberGUID";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// The five Phone_Book_Miscellaneous methods differ only in the trailing digit;
        /// FnPhoneBookMiscellaneous3(true) yields
        /// PhoneBookSearchCriteria.Phone_Book_Miscellaneous_3.
        /// </summary>
        public string FnPhoneBookMiscellaneous1(bool includeTableName = false)
        {
            string result = "Phone_Book_Miscellaneous_1";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnPhoneBookMiscellaneous2(bool includeTableName = false)
        {
            string result = "Phone_Book_Miscellaneous_2";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnPhoneBookMiscellaneous3(bool includeTableName = false)
        {
            string result = "Phone_Book_Miscellaneous_3";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnPhoneBookMiscellaneous4(bool includeTableName = false)
        {
            string result = "Phone_Book_Miscellaneous_4";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnPhoneBookMiscellaneous5(bool includeTableName = false)
        {
            string result = "Phone_Book_Miscellaneous_5";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnPhoneBookMemo(bool includeTableName = false)
        {
            string result = "Phone_Book_Memo";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// Directory_Misc methods run from FnDirectoryMisc1 to FnDirectoryMisc10; there is no
        /// method taking an index, so a loop over these columns must call each one or build the
        /// name itself.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string result = "Directory_Misc_1";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string result = "Directory_Misc_2";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string result = "Directory_Misc_3";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string result = "Directory_Misc_4";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string result = "Directory_Misc_5";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string result = "Directory_Misc_6";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string result = "Directory_Misc_7";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string result = "Directory_Misc_8";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string result = "Directory_Misc_9";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// FnDirectoryMisc10(true) returns PhoneBookSearchCriteria.Directory_Misc_10, the last name
        /// in this group.
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string result = "Directory_Misc_10";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// Set_Misc methods cover 1 to 20 with the same shape: FnSetMisc1() returns Set_Misc_1 and
        /// FnSetMisc1(true) returns PhoneBookSearchCriteria.Set_Misc_1.
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string result = "Set_Misc_1";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc2(bool includeTableName = false)
        {
            string result = "Set_Misc_2";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc3(bool includeTableName = false)
        {
            string result = "Set_Misc_3";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc4(bool includeTableName = false)
        {
            string result = "Set_Misc_4";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc5(bool includeTableName = false)
        {
            string result = "Set_Misc_5";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc6(bool includeTableName = false)
        {
            string result = "Set_Misc_6";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc7(bool includeTableName = false)
        {
            string result = "Set_Misc_7";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc8(bool includeTableName = false)
        {
            string result = "Set_Misc_8";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc9(bool includeTableName = false)
        {
            string result = "Set_Misc_9";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc10(bool includeTableName = false)
        {
            string result = "Set_Misc_10";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc11(bool includeTableName = false)
        {
            string result = "Set_Misc_11";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc12(bool includeTableName = false)
        {
            string result = "Set_Misc_12";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc13(bool includeTableName = false)
        {
            string result = "Set_Misc_13";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc14(bool includeTableName = false)
        {
            string result = "Set_Misc_14";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc15(bool includeTableName = false)
        {
            string result = "Set_Misc_15";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc16(bool includeTableName = false)
        {
            string result = "Set_Misc_16";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc17(bool includeTableName = false)
        {
            string result = "Set_Misc_17";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc18(bool includeTableName = false)
        {
            string result = "Set_Misc_18";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        public string FnSetMisc19(bool includeTableName = false)
        {
            string result = "Set_Misc_19";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// Highest Set_Misc number in this class; a Set_Misc_21 column would need both a new
        /// constant in SchemaDef and a new method here.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false)
        {
            string result = "Set_Misc_20";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
        /// <summary>
        /// FnFrequentSearchTag(true) gives PhoneBookSearchCriteria.Frequent_Search_Tag; this is the
        /// final column name in this class.
        /// </summary>
        public string FnFrequentSearchTag(bool includeTableName = false)
        {
            string result = "Frequent_Search_Tag";
            if (includeTableName == true) result = "PhoneBookSearchCriteria." + result;
            return result;
        }
    }
    #endregion
    #endregion
}
