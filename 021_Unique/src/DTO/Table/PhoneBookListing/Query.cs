/*
 * Holds two classes for the PhoneBookListing table. Compare decides whether two DTOs carry the
 * same values, and Query is a CommonTableQuery<DTOBasic> whose GetHelper returns an
 * InstanceTableQuery parameterised with DTOBasic and SchemaName. The using directives serve the
 * Query class, and Compare needs none. IsMatch walks 65 properties one by one and returns false at
 * the first unequal one, so the result depends on every listed property and on none that is
 * missing from the list.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PhoneBookListing
{
    //Helper class comparing 2 DTOs
    public class Compare
    {
        /// <summary>
        /// Both arguments are dereferenced immediately, so passing null throws
        /// NullReferenceException rather than returning false.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // The GUID links are checked first. The order only decides how soon a mismatch
            // returns, never the result.
            if (first.GUID != second.GUID)
                return false;

            if (first.SiteGUID != second.SiteGUID)
                return false;

            if (first.PhoneBookSectionGUID != second.PhoneBookSectionGUID)
                return false;

            if (first.OrganizationGUID != second.OrganizationGUID)
                return false;

            if (first.TelephoneNumber != second.TelephoneNumber)
                return false;

            if (first.JobTitle != second.JobTitle)
                return false;

            if (first.Personnel != second.Personnel)
                return false;

            if (first.OfficeSymbol != second.OfficeSymbol)
                return false;

            if (first.BuildingGUID != second.BuildingGUID)
                return false;

            if (first.Room != second.Room)
                return false;

            if (first.SortOrder != second.SortOrder)
                return false;

            if (first.Keyword != second.Keyword)
                return false;

            // Print and font flags count as much as data fields, so two listings that differ only
            // in FontBold are not a match.
            if (first.PublishListing != second.PublishListing)
                return false;

            if (first.PrintBuildingNumber != second.PrintBuildingNumber)
                return false;

            if (first.PrintOrganizationCode != second.PrintOrganizationCode)
                return false;

            if (first.FontBold != second.FontBold)
                return false;

            if (first.FontUnderline != second.FontUnderline)
                return false;

            if (first.FontItalic != second.FontItalic)
                return false;

            // IndentLevel, BlankLinesAbove and TrailingDigitCount are compared exactly, so any
            // difference in spacing fails the match.
            if (first.IndentLevel != second.IndentLevel)
                return false;

            if (first.BlankLinesAbove != second.BlankLinesAbove)
                return false;

            if (first.TrailingDigitCount != second.TrailingDigitCount)
                return false;

            if (first.CivilianTelephoneNumber != second.CivilianTelephoneNumber)
                return false;

            if (first.ContactPhoneNumber != second.ContactPhoneNumber)
                return false;

            // The directory line, standard directory, multiple listing and subscriber links are
            // compared as values, without loading the referenced rows.
            if (first.DirectoryLineGUID != second.DirectoryLineGUID)
                return false;

            if (first.StandardDirectoryGUID != second.StandardDirectoryGUID)
                return false;

            if (first.MultipleListingGUID != second.MultipleListingGUID)
                return false;

            if (first.SubscriberGUID != second.SubscriberGUID)
                return false;

            // The numbered miscellaneous fields are checked individually, so a value moved from
            // PhoneBookMiscellaneous1 to PhoneBookMiscellaneous2 counts as a mismatch.
            if (first.PhoneBookMiscellaneous1 != second.PhoneBookMiscellaneous1)
                return false;

            if (first.PhoneBookMiscellaneous2 != second.PhoneBookMiscellaneous2)
                return false;

            if (first.PhoneBookMiscellaneous3 != second.PhoneBookMiscellaneous3)
                return false;

            if (first.PhoneBookMiscellaneous4 != second.PhoneBookMiscellaneous4)
                return false;

            if (first.PhoneBookMiscellaneous5 != second.PhoneBookMiscellaneous5)
                return false;

            if (first.PhoneBookMemo != second.PhoneBookMemo)
                return false;

            // All of DirectoryMisc1 to DirectoryMisc10 are compared. A new numbered field added to
            // the DTO is ignored until a check for it is added here.
            if (first.DirectoryMisc1 != second.DirectoryMisc1)
                return false;

            if (first.DirectoryMisc2 != second.DirectoryMisc2)
                return false;

            if (first.DirectoryMisc3 != second.DirectoryMisc3)
                return false;

            if (first.DirectoryMisc4 != second.DirectoryMisc4)
                return false;

            if (first.DirectoryMisc5 != second.DirectoryMisc5)
                return false;

            if (first.DirectoryMisc6 != second.DirectoryMisc6)
                return false;

            if (first.DirectoryMisc7 != second.DirectoryMisc7)
                return false;

            if (first.DirectoryMisc8 != second.DirectoryMisc8)
                return false;

            if (first.DirectoryMisc9 != second.DirectoryMisc9)
                return false;

            if (first.DirectoryMisc10 != second.DirectoryMisc10)
                return false;

            // SetMisc1 through SetMisc20 form the longest run of checks. Dropping any one would
            // let differences in that field go unreported.
            if (first.SetMisc1 != second.SetMisc1)
                return false;

            if (first.SetMisc2 != second.SetMisc2)
                return false;

            if (first.SetMisc3 != second.SetMisc3)
                return false;

            if (first.SetMisc4 != second.SetMisc4)
                return false;

            if (first.SetMisc5 != second.SetMisc5)
                return false;

            if (first.SetMisc6 != second.SetMisc6)
                return false;

            if (first.SetMisc7 != second.SetMisc7)
                return false;

            if (first.SetMisc8 != second.SetMisc8)
                return false;

            if (first.SetMisc9 != second.SetMisc9)
                return false;

            if (first.SetMisc10 != second.SetMisc10)
                return false;

            if (first.SetMisc11 != second.SetMisc11)
                return false;

            if (first.SetMisc12 != second.SetMisc12)
                return false;

            if (first.SetMisc13 != second.SetMisc13)
                return false;

            if (first.SetMisc14 != second.SetMisc14)
                return false;

            if (first.SetMisc15 != second.SetMisc15)
                return false;

            if (first.SetMisc16 != second.SetMisc16)
                return false;

            if (first.SetMisc17 != second.SetMisc17)
                return false;

            if (first.SetMisc18 != second.SetMisc18)
                return false;

            if (first.SetMisc19 != second.SetMisc19)
                return false;

            if (first.SetMisc20 != second.SetMisc20)
                return false;

            // The final two GUID links are checked after all listing text, so a change in either
            // one alone still yields false.
            if (first.AS5300PhoneGUID != second.AS5300PhoneGUID)
                return false;

            if (first.CiscoButtonGUID != second.CiscoButtonGUID)
                return false;

            // This is reached only when all 65 checks found equal values.
            return true;
        }
    }


    //query instance of PhoneBookListing
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a wrapper around the Query class that executes the queries and 
        /// returns the index of the new rows instead of a void.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        { return new InstanceTableQuery<DTOBasic, SchemaName>(); }
    }
}
