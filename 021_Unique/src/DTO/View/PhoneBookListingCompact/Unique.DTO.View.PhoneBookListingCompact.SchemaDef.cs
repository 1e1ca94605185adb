/*
 * Returns the PhoneBookListingCompact view name and each of its column names as strings,
 * optionally prefixed with the view name and a dot. Each method holds its own copy of the column
 * name literal. That literal matches the name in the column attributes of the DTOBasic property
 * with the same stem, so the two must be edited together. Every method builds its result the same
 * way: start from the bare name, prepend the view name and a dot only when includeTableName is
 * true, and return it. The class keeps no state, so calls can come in any order and from any
 * instance.
 */
using System.Web;

using System.Xml.Serialization;
using System.Linq.Expressions;

using Unique.Utilities;
using Unique.Utilities.DTO;

namespace Unique.DTO.View.PhoneBookListingCompact
{
    /// <summary>
    /// Shares its name with the PendingScriptsSets SchemaName but lives in another namespace, so
    /// code that imports both namespaces must qualify which SchemaName it means.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal that each Fn method uses as its prefix. The methods do not call
        /// this one, so renaming the view means changing every one of them as well.
        /// </summary>
        public string TableOrViewName()
        {
            return "PhoneBookListingCompact";
        }

        /// <summary>
        /// Example: FnGUID() gives "GUID" and FnGUID(true) gives "PhoneBookListingCompact.GUID".
        /// The prefix is joined with no quoting, so the result is usable only where neither name
        /// needs quoting.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string name = "SiteGUID";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string name = "OrganizationGUID";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// BuildingGUID, SubscriberGUID and PhoneBookSectionGUID name columns that DTOBasic reads
        /// into Nullable&lt;Guid&gt;, so values from them can be null.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string name = "BuildingGUID";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string name = "SubscriberGUID";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnPhoneBookSectionGUID(bool includeTableName = false)
        {
            string name = "PhoneBookSectionGUID";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// The returned name keeps its underscore, "Telephone_Number", while the DTOBasic property
        /// is TelephoneNumber. Code that needs the column name must use this string, not the
        /// property name.
        /// </summary>
        public string FnTelephoneNumber(bool includeTableName = false)
        {
            string name = "Telephone_Number";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnOrganizationName(bool includeTableName = false)
        {
            string name = "Organization_Name";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// Organization_Path backs DTOBasic.OrganizationPath; with includeTableName true the method
        /// gives "PhoneBookListingCompact.Organization_Path".
        /// </summary>
        public string FnOrganizationPath(bool includeTableName = false)
        {
            string name = "Organization_Path";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSite(bool includeTableName = false)
        {
            string name = "Site";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnBuildingName(bool includeTableName = false)
        {
            string name = "Building_Name";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnJobTitle(bool includeTableName = false)
        {
            string name = "Job_Title";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnPersonnel(bool includeTableName = false)
        {
            string name = "Personnel";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string name = "Office_Symbol";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnRoom(bool includeTableName = false)
        {
            string name = "Room";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnKeyword(bool includeTableName = false)
        {
            string name = "Keyword";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// Names the column that DTOBasic reads into its non-nullable Boolean PublishListing.
        /// </summary>
        public string FnPublishListing(bool includeTableName = false)
        {
            string name = "Publish_Listing";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// Civilian_Telephone_Number and Contact_Phone_Number are columns separate from
        /// Telephone_Number, and each has its own method and DTOBasic string property.
        /// </summary>
        public string FnCivilianTelephoneNumber(bool includeTableName = false)
        {
            string name = "Civilian_Telephone_Number";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string name = "Contact_Phone_Number";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// The five Phone_Book_Miscellaneous methods differ only in the trailing digit; for
        /// example, FnPhoneBookMiscellaneous3() returns "Phone_Book_Miscellaneous_3".
        /// </summary>
        public string FnPhoneBookMiscellaneous1(bool includeTableName = false)
        {
            string name = "Phone_Book_Miscellaneous_1";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnPhoneBookMiscellaneous2(bool includeTableName = false)
        {
            string name = "Phone_Book_Miscellaneous_2";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnPhoneBookMiscellaneous3(bool includeTableName = false)
        {
            string name = "Phone_Book_Miscellaneous_3";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnPhoneBookMiscellaneous4(bool includeTableName = false)
        {
            string name = "Phone_Book_Miscellaneous_4";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnPhoneBookMiscellaneous5(bool includeTableName = false)
        {
            string name = "Phone_Book_Miscellaneous_5";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnPhoneBookMemo(bool includeTableName = false)
        {
            string name = "Phone_Book_Memo";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// Phone_Book_Section_Name and Phone_Book_Section_Code are text columns beside the
        /// PhoneBookSectionGUID column, and each gets its own method.
        /// </summary>
        public string FnPhoneBookSectionName(bool includeTableName = false)
        {
            string name = "Phone_Book_Section_Name";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnPhoneBookSectionCode(bool includeTableName = false)
        {
            string name = "Phone_Book_Section_Code";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// Section_Sort_Order backs DTOBasic's nullable SectionSortOrder, whereas the name from
        /// FnListingSortOrder backs a plain Int32, so only this column is typed to hold null.
        /// </summary>
        public string FnSectionSortOrder(bool includeTableName = false)
        {
            string name = "Section_Sort_Order";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnListingSortOrder(bool includeTableName = false)
        {
            string name = "Listing_Sort_Order";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// First_Name and Last_Name come back as two separate names; no method here returns a
        /// combined name.
        /// </summary>
        public string FnFirstName(bool includeTableName = false)
        {
            string name = "First_Name";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnLastName(bool includeTableName = false)
        {
            string name = "Last_Name";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// Frequent_Search_Tag_Title backs DTOBasic.FrequentSearchTagTitle; with the prefix it
        /// becomes "PhoneBookListingCompact.Frequent_Search_Tag_Title".
        /// </summary>
        public string FnFrequentSearchTagTitle(bool includeTableName = false)
        {
            string name = "Frequent_Search_Tag_Title";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// The Directory_Misc methods run from 1 to 10. FnDirectoryMisc10() gives
        /// "Directory_Misc_10", with a two-digit suffix, so code that builds these names from a
        /// number must not assume a single digit.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string name = "Directory_Misc_1";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string name = "Directory_Misc_2";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string name = "Directory_Misc_3";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string name = "Directory_Misc_4";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string name = "Directory_Misc_5";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string name = "Directory_Misc_6";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string name = "Directory_Misc_7";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string name = "Directory_Misc_8";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string name = "Directory_Misc_9";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string name = "Directory_Misc_10";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// Twenty Set_Misc methods follow, from FnSetMisc1 to FnSetMisc20, each returning
        /// "Set_Misc_" plus its number; for example, FnSetMisc12(true) gives
        /// "PhoneBookListingCompact.Set_Misc_12".
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string name = "Set_Misc_1";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc2(bool includeTableName = false)
        {
            string name = "Set_Misc_2";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc3(bool includeTableName = false)
        {
            string name = "Set_Misc_3";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc4(bool includeTableName = false)
        {
            string name = "Set_Misc_4";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc5(bool includeTableName = false)
        {
            string name = "Set_Misc_5";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc6(bool includeTableName = false)
        {
            string name = "Set_Misc_6";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc7(bool includeTableName = false)
        {
            string name = "Set_Misc_7";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc8(bool includeTableName = false)
        {
            string name = "Set_Misc_8";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc9(bool includeTableName = false)
        {
            string name = "Set_Misc_9";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc10(bool includeTableName = false)
        {
            string name = "Set_Misc_10";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc11(bool includeTableName = false)
        {
            string name = "Set_Misc_11";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc12(bool includeTableName = false)
        {
            string name = "Set_Misc_12";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc13(bool includeTableName = false)
        {
            string name = "Set_Misc_13";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc14(bool includeTableName = false)
        {
            string name = "Set_Misc_14";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc15(bool includeTableName = false)
        {
            string name = "Set_Misc_15";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc16(bool includeTableName = false)
        {
            string name = "Set_Misc_16";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc17(bool includeTableName = false)
        {
            string name = "Set_Misc_17";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc18(bool includeTableName = false)
        {
            string name = "Set_Misc_18";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        public string FnSetMisc19(bool includeTableName = false)
        {
            string name = "Set_Misc_19";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
        /// <summary>
        /// The last method; it matches the last column attribute on DTOBasic, Set_Misc_20. The two
        /// lists hold the same columns in the same order, so any added column needs an entry in
        /// both.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false)
        {
            string name = "Set_Misc_20";
            if (includeTableName) name = "PhoneBookListingCompact." + name;
            return name;
        }
    }
}
