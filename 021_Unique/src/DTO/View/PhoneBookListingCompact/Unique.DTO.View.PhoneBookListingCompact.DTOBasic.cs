/*
 * Maps each row of the PhoneBookListingCompact view onto a DTOBasic object, and pairs it with a
 * Query type for fetching such rows. Every property carries two column attributes with the same
 * name: one from the project's DTO utilities and one from NPoco. This lets both mappers see the
 * same columns, and the view name is likewise given twice at class level. Property names drop the
 * underscores of the column names, so code going from a property to its column must read the
 * attributes. Query adds nothing of its own and takes all its behaviour from CommonQuery typed to
 * DTOBasic.
 */
using System;

using Unique.Utilities;
using Unique.Utilities.DTO;

using Unique.CoreBase.DTO;     // for implementing IDTOBase

using NPoco = Unique.Lib.NPoco;            // for NPoco

using Unique.Utilities.DTO.Reflection;
using System.Linq;


namespace Unique.DTO.View.PhoneBookListingCompact
{
    /// <summary>
    /// custom attributes for DB Layer
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("PhoneBookListingCompact")]    
    [NPoco.TableName("PhoneBookListingCompact")]    
    [NPoco.ExplicitColumns]

    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// class members definition        
        /// </summary>

        [ColumnAttribute("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        
        /// <summary>
        /// SiteGUID and the four GUID properties after it are Nullable&lt;Guid&gt;, unlike GUID, so
        /// any of them can be null on a row; readers must check HasValue before using Value.
        /// </summary>
        [ColumnAttribute("SiteGUID")]
        [NPoco.Column("SiteGUID")]
        public Nullable<Guid> SiteGUID { get; set; }
        
        [ColumnAttribute("OrganizationGUID")]
        [NPoco.Column("OrganizationGUID")]
        public Nullable<Guid> OrganizationGUID { get; set; }
        
        [ColumnAttribute("BuildingGUID")]
        [NPoco.Column("BuildingGUID")]
        public Nullable<Guid> BuildingGUID { get; set; }
        
        [ColumnAttribute("SubscriberGUID")]
        [NPoco.Column("SubscriberGUID")]
        public Nullable<Guid> SubscriberGUID { get; set; }
        
        [ColumnAttribute("PhoneBookSectionGUID")]
        [NPoco.Column("PhoneBookSectionGUID")]
        public Nullable<Guid> PhoneBookSectionGUID { get; set; }
        
        /// <summary>
        /// Telephone numbers are held as strings, so they keep whatever formatting is stored, and
        /// no numeric conversion takes place.
        /// </summary>
        [ColumnAttribute("Telephone_Number")]
        [NPoco.Column("Telephone_Number")]
        public string TelephoneNumber { get; set; }
        
        [ColumnAttribute("Organization_Name")]
        [NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }
        
        [ColumnAttribute("Organization_Path")]
        [NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }
        
        [ColumnAttribute("Site")]
        [NPoco.Column("Site")]
        public string Site { get; set; }
        
        [ColumnAttribute("Building_Name")]
        [NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }
        
        [ColumnAttribute("Job_Title")]
        [NPoco.Column("Job_Title")]
        public string JobTitle { get; set; }
        
        /// <summary>
        /// Personnel, OfficeSymbol, Room and Keyword are reference-type strings, so a NULL in the
        /// view shows up as null here rather than as an empty string.
        /// </summary>
        [ColumnAttribute("Personnel")]
        [NPoco.Column("Personnel")]
        public string Personnel { get; set; }
        
        [ColumnAttribute("Office_Symbol")]
        [NPoco.Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }
        
        [ColumnAttribute("Room")]
        [NPoco.Column("Room")]
        public string Room { get; set; }
        
        [ColumnAttribute("Keyword")]
        [NPoco.Column("Keyword")]
        public string Keyword { get; set; }
        
        /// <summary>
        /// PublishListing is a plain Boolean, not nullable, so on a newly constructed DTOBasic it
        /// is false until set.
        /// </summary>
        [ColumnAttribute("Publish_Listing")]
        [NPoco.Column("Publish_Listing")]
        public Boolean PublishListing { get; set; }
        
        [ColumnAttribute("Civilian_Telephone_Number")]
        [NPoco.Column("Civilian_Telephone_Number")]
        public string CivilianTelephoneNumber { get; set; }
        
        [ColumnAttribute("Contact_Phone_Number")]
        [NPoco.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }
        
        [ColumnAttribute("Phone_Book_Miscellaneous_1")]
        [NPoco.Column("Phone_Book_Miscellaneous_1")]
        public string PhoneBookMiscellaneous1 { get; set; }
        
        [ColumnAttribute("Phone_Book_Miscellaneous_2")]
        [NPoco.Column("Phone_Book_Miscellaneous_2")]
        public string PhoneBookMiscellaneous2 { get; set; }
        
        [ColumnAttribute("Phone_Book_Miscellaneous_3")]
        [NPoco.Column("Phone_Book_Miscellaneous_3")]
        public string PhoneBookMiscellaneous3 { get; set; }
        
        [ColumnAttribute("Phone_Book_Miscellaneous_4")]
        [NPoco.Column("Phone_Book_Miscellaneous_4")]
        public string PhoneBookMiscellaneous4 { get; set; }
        
        [ColumnAttribute("Phone_Book_Miscellaneous_5")]
        [NPoco.Column("Phone_Book_Miscellaneous_5")]
        public string PhoneBookMiscellaneous5 { get; set; }
        
        [ColumnAttribute("Phone_Book_Memo")]
        [NPoco.Column("Phone_Book_Memo")]
        public string PhoneBookMemo { get; set; }
        
        [ColumnAttribute("Phone_Book_Section_Name")]
        [NPoco.Column("Phone_Book_Section_Name")]
        public string PhoneBookSectionName { get; set; }
        
        [ColumnAttribute("Phone_Book_Section_Code")]
        [NPoco.Column("Phone_Book_Section_Code")]
        public string PhoneBookSectionCode { get; set; }
        
        /// <summary>
        /// SectionSortOrder may be null, while ListingSortOrder below is a plain Int32 that is 0 on
        /// a new instance. Any sort using both must decide where null section orders go.
        /// </summary>
        [ColumnAttribute("Section_Sort_Order")]
        [NPoco.Column("Section_Sort_Order")]
        public Nullable<Int32> SectionSortOrder { get; set; }
        
        [ColumnAttribute("Listing_Sort_Order")]
        [NPoco.Column("Listing_Sort_Order")]
        public Int32 ListingSortOrder { get; set; }
        
        /// <summary>
        /// FirstName and LastName are separate columns; nothing in this class joins them into a
        /// full name.
        /// </summary>
        [ColumnAttribute("First_Name")]
        [NPoco.Column("First_Name")]
        public string FirstName { get; set; }
        
        [ColumnAttribute("Last_Name")]
        [NPoco.Column("Last_Name")]
        public string LastName { get; set; }
        
        [ColumnAttribute("Frequent_Search_Tag_Title")]
        [NPoco.Column("Frequent_Search_Tag_Title")]
        public string FrequentSearchTagTitle { get; set; }
        
        /// <summary>
        /// The ten Directory_Misc columns follow one rule: the property name is the column name
        /// without underscores, so Directory_Misc_10 maps to DirectoryMisc10.
        /// </summary>
        [ColumnAttribute("Directory_Misc_1")]
        [NPoco.Column("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }
        
        [ColumnAttribute("Directory_Misc_2")]
        [NPoco.Column("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }
        
        [ColumnAttribute("Directory_Misc_3")]
        [NPoco.Column("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }
        
        [ColumnAttribute("Directory_Misc_4")]
        [NPoco.Column("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }
        
        [ColumnAttribute("Directory_Misc_5")]
        [NPoco.Column("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }
        
        [ColumnAttribute("Directory_Misc_6")]
        [NPoco.Column("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }
        
        [ColumnAttribute("Directory_Misc_7")]
        [NPoco.Column("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }
        
        [ColumnAttribute("Directory_Misc_8")]
        [NPoco.Column("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }
        
        [ColumnAttribute("Directory_Misc_9")]
        [NPoco.Column("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }
        
        [ColumnAttribute("Directory_Misc_10")]
        [NPoco.Column("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }
        
        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are all strings. Adding another needs a property carrying
        /// both column attributes here, and a matching method in this view's SchemaName to keep the
        /// two lists in step.
        /// </summary>
        [ColumnAttribute("Set_Misc_1")]
        [NPoco.Column("Set_Misc_1")]
        public string SetMisc1 { get; set; }
        
        [ColumnAttribute("Set_Misc_2")]
        [NPoco.Column("Set_Misc_2")]
        public string SetMisc2 { get; set; }
        
        [ColumnAttribute("Set_Misc_3")]
        [NPoco.Column("Set_Misc_3")]
        public string SetMisc3 { get; set; }
        
        [ColumnAttribute("Set_Misc_4")]
        [NPoco.Column("Set_Misc_4")]
        public string SetMisc4 { get; set; }
        
        [ColumnAttribute("Set_Misc_5")]
        [NPoco.Column("Set_Misc_5")]
        public string SetMisc5 { get; set; }
        
        [ColumnAttribute("Set_Misc_6")]
        [NPoco.Column("Set_Misc_6")]
        public string SetMisc6 { get; set; }
        
        [ColumnAttribute("Set_Misc_7")]
        [NPoco.Column("Set_Misc_7")]
        public string SetMisc7 { get; set; }
        
        [ColumnAttribute("Set_Misc_8")]
        [NPoco.Column("Set_Misc_8")]
        public string SetMisc8 { get; set; }
        
        [ColumnAttribute("Set_Misc_9")]
        [NPoco.Column("Set_Misc_9")]
        public string SetMisc9 { get; set; }
        
        [ColumnAttribute("Set_Misc_10")]
        [NPoco.Column("Set_Misc_10")]
        public string SetMisc10 { get; set; }
        
        [ColumnAttribute("Set_Misc_11")]
        [NPoco.Column("Set_Misc_11")]
        public string SetMisc11 { get; set; }
        
        [ColumnAttribute("Set_Misc_12")]
        [NPoco.Column("Set_Misc_12")]
        public string SetMisc12 { get; set; }
        
        [ColumnAttribute("Set_Misc_13")]
        [NPoco.Column("Set_Misc_13")]
        public string SetMisc13 { get; set; }
        
        [ColumnAttribute("Set_Misc_14")]
        [NPoco.Column("Set_Misc_14")]
        public string SetMisc14 { get; set; }
        
        [ColumnAttribute("Set_Misc_15")]
        [NPoco.Column("Set_Misc_15")]
        public string SetMisc15 { get; set; }
        
        [ColumnAttribute("Set_Misc_16")]
        [NPoco.Column("Set_Misc_16")]
        public string SetMisc16 { get; set; }
        
        [ColumnAttribute("Set_Misc_17")]
        [NPoco.Column("Set_Misc_17")]
        public string SetMisc17 { get; set; }
        
        [ColumnAttribute("Set_Misc_18")]
        [NPoco.Column("Set_Misc_18")]
        public string SetMisc18 { get; set; }
        
        [ColumnAttribute("Set_Misc_19")]
        [NPoco.Column("Set_Misc_19")]
        public string SetMisc19 { get; set; }
        
        /// <summary>
        /// As with every property above, removing the NPoco.Column attribute would drop this
        /// property from NPoco's mapping, because the class is marked ExplicitColumns.
        /// </summary>
        [ColumnAttribute("Set_Misc_20")]
        [NPoco.Column("Set_Misc_20")]
        public string SetMisc20 { get; set; }
        
        #region classMethods
        /// <summary>
        /// clone the DTO from its instance
        /// </summary> 
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy, and the cast is needed because it returns
            // object. Every property here is a value type or an immutable string, so setting a
            // property on the copy leaves the original unchanged.
            return (DTOBasic)this.MemberwiseClone();
        }       
        #endregion
    }


    /// <summary> Query DTO for the table </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        #region Query

        /// <summary> Query DTO for the DTO in Basic basic  </summary>
        public Query()
        {
        }

        #endregion
    }
}
