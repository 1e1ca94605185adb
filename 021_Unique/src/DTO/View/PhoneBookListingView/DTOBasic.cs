/*
 * Maps one row of the PhoneBookListingView view onto a plain object, one property per column. Each
 * property carries two attributes naming the same column: the project's Column attribute, read by
 * its reflection utilities, and NPoco's Column attribute, used by the NPoco mapper. The two names
 * must be kept identical, or the two mappings would read different columns. With NPoco's
 * ExplicitColumns, only properties that carry an NPoco column attribute are mapped, so NPoco
 * ignores a new property added without one. Copy gives callers an independent duplicate of a row.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PhoneBookListingView
{
    /// <summary>
    /// Marked serializable so instances can pass through .NET serialization; every property type
    /// here (Guid, string, int, bool, byte, long and their nullable forms) is itself serializable.
    /// </summary>
    [Serializable]
	[TableOrView("PhoneBookListingView")]
	[NPoco.TableName("PhoneBookListingView")]
    [NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
        /// <summary>
        /// The row key, and the only GUID property that is not nullable; every other GUID column
        /// below is Guid?, so a NULL from the view maps to null.
        /// </summary>
        [Column("GUID")]
        [NPoco.Column("GUID")]
		public Guid GUID { get; set; }

        [Column("SiteGUID")]
        [NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Column("PhoneBookSectionGUID")]
        [NPoco.Column("PhoneBookSectionGUID")]
        public Guid? PhoneBookSectionGUID { get; set; }

        [Column("OrganizationGUID")]
        [NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// Property names drop the underscores of the column names; the attribute value, not the
        /// property name, decides which column is read.
        /// </summary>
        [Column("Telephone_Number")]
        [NPoco.Column("Telephone_Number")]
        public string TelephoneNumber { get; set; }

        [Column("Job_Title")]
        [NPoco.Column("Job_Title")]
        public string JobTitle { get; set; }

        [Column("Personnel")]
        [NPoco.Column("Personnel")]
        public string Personnel { get; set; }

        [Column("Office_Symbol")]
        [NPoco.Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }

        [Column("BuildingGUID")]
        [NPoco.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        [Column("Room")]
        [NPoco.Column("Room")]
        public string Room { get; set; }

        /// <summary>
        /// Declared as plain int, unlike the int? SectionSortOrder further down, so this column has
        /// no null representation in the object.
        /// </summary>
        [Column("Sort_Order")]
        [NPoco.Column("Sort_Order")]
        public int SortOrder { get; set; }

        [Column("Keyword")]
        [NPoco.Column("Keyword")]
        public string Keyword { get; set; }

        /// <summary>
        /// The listing flags from here through FontItalic are plain bool, so each row holds true or
        /// false with no null state.
        /// </summary>
        [Column("Publish_Listing")]
        [NPoco.Column("Publish_Listing")]
        public bool PublishListing { get; set; }

        [Column("Print_Building_Number")]
        [NPoco.Column("Print_Building_Number")]
        public bool PrintBuildingNumber { get; set; }

        [Column("Print_Organization_Code")]
        [NPoco.Column("Print_Organization_Code")]
        public bool PrintOrganizationCode { get; set; }

        [Column("Font_Bold")]
        [NPoco.Column("Font_Bold")]
        public bool FontBold { get; set; }

        [Column("Font_Underline")]
        [NPoco.Column("Font_Underline")]
        public bool FontUnderline { get; set; }

        [Column("Font_Italic")]
        [NPoco.Column("Font_Italic")]
        public bool FontItalic { get; set; }

        /// <summary>
        /// Byte-typed, like BlankLinesAbove and TrailingDigitCount, so each holds a value from 0 to
        /// 255.
        /// </summary>
        [Column("Indent_Level")]
        [NPoco.Column("Indent_Level")]
        public byte IndentLevel { get; set; }

        [Column("Blank_Lines_Above")]
        [NPoco.Column("Blank_Lines_Above")]
        public byte BlankLinesAbove { get; set; }

        [Column("Trailing_Digit_Count")]
        [NPoco.Column("Trailing_Digit_Count")]
        public byte TrailingDigitCount { get; set; }

        [Column("Civilian_Telephone_Number")]
        [NPoco.Column("Civilian_Telephone_Number")]
        public string CivilianTelephoneNumber { get; set; }

        [Column("Contact_Phone_Number")]
        [NPoco.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }

        [Column("DirectoryLineGUID")]
        [NPoco.Column("DirectoryLineGUID")]
        public Guid? DirectoryLineGUID { get; set; }

        /// <summary>
        /// NPoco treats this as the row's version column of RowVersion type, the value it uses for
        /// optimistic concurrency checks on update. It has no NPoco Column attribute of its own,
        /// and the project's NotUpdateable attribute is also applied to it.
        /// </summary>
        [Column("VersionStamp")]
        [NPoco.VersionColumn("VersionStamp", NPoco.VersionColumnType.RowVersion)]
        [NotUpdateable]
        public long VersionStamp { get; set; }

        [Column("StandardDirectoryGUID")]
        [NPoco.Column("StandardDirectoryGUID")]
        public Guid? StandardDirectoryGUID { get; set; }

        [Column("MultipleListingGUID")]
        [NPoco.Column("MultipleListingGUID")]
        public Guid? MultipleListingGUID { get; set; }

        [Column("SubscriberGUID")]
        [NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// The numbered miscellaneous text columns run Phone_Book_Miscellaneous 1 to 5,
        /// Directory_Misc 1 to 10 and Set_Misc 1 to 20, all mapped as strings.
        /// </summary>
        [Column("Phone_Book_Miscellaneous_1")]
        [NPoco.Column("Phone_Book_Miscellaneous_1")]
        public string PhoneBookMiscellaneous1 { get; set; }

        [Column("Phone_Book_Miscellaneous_2")]
        [NPoco.Column("Phone_Book_Miscellaneous_2")]
        public string PhoneBookMiscellaneous2 { get; set; }

        [Column("Phone_Book_Miscellaneous_3")]
        [NPoco.Column("Phone_Book_Miscellaneous_3")]
        public string PhoneBookMiscellaneous3 { get; set; }

        [Column("Phone_Book_Miscellaneous_4")]
        [NPoco.Column("Phone_Book_Miscellaneous_4")]
        public string PhoneBookMiscellaneous4 { get; set; }

        [Column("Phone_Book_Miscellaneous_5")]
        [NPoco.Column("Phone_Book_Miscellaneous_5")]
        public string PhoneBookMiscellaneous5 { get; set; }

        [Column("Phone_Book_Memo")]
        [NPoco.Column("Phone_Book_Memo")]
        public string PhoneBookMemo { get; set; }

        [Column("Directory_Misc_1")]
        [NPoco.Column("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }

        [Column("Directory_Misc_2")]
        [NPoco.Column("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }

        [Column("Directory_Misc_3")]
        [NPoco.Column("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }

        [Column("Directory_Misc_4")]
        [NPoco.Column("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }

        [Column("Directory_Misc_5")]
        [NPoco.Column("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }

        [Column("Directory_Misc_6")]
        [NPoco.Column("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }

        [Column("Directory_Misc_7")]
        [NPoco.Column("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }

        [Column("Directory_Misc_8")]
        [NPoco.Column("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }

        [Column("Directory_Misc_9")]
        [NPoco.Column("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }

        [Column("Directory_Misc_10")]
        [NPoco.Column("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }

        [Column("Set_Misc_1")]
        [NPoco.Column("Set_Misc_1")]
        public string SetMisc1 { get; set; }

        [Column("Set_Misc_2")]
        [NPoco.Column("Set_Misc_2")]
        public string SetMisc2 { get; set; }

        [Column("Set_Misc_3")]
        [NPoco.Column("Set_Misc_3")]
        public string SetMisc3 { get; set; }

        [Column("Set_Misc_4")]
        [NPoco.Column("Set_Misc_4")]
        public string SetMisc4 { get; set; }

        [Column("Set_Misc_5")]
        [NPoco.Column("Set_Misc_5")]
        public string SetMisc5 { get; set; }

        [Column("Set_Misc_6")]
        [NPoco.Column("Set_Misc_6")]
        public string SetMisc6 { get; set; }

        [Column("Set_Misc_7")]
        [NPoco.Column("Set_Misc_7")]
        public string SetMisc7 { get; set; }

        [Column("Set_Misc_8")]
        [NPoco.Column("Set_Misc_8")]
        public string SetMisc8 { get; set; }

        [Column("Set_Misc_9")]
        [NPoco.Column("Set_Misc_9")]
        public string SetMisc9 { get; set; }

        [Column("Set_Misc_10")]
        [NPoco.Column("Set_Misc_10")]
        public string SetMisc10 { get; set; }

        [Column("Set_Misc_11")]
        [NPoco.Column("Set_Misc_11")]
        public string SetMisc11 { get; set; }

        [Column("Set_Misc_12")]
        [NPoco.Column("Set_Misc_12")]
        public string SetMisc12 { get; set; }

        [Column("Set_Misc_13")]
        [NPoco.Column("Set_Misc_13")]
        public string SetMisc13 { get; set; }

        [Column("Set_Misc_14")]
        [NPoco.Column("Set_Misc_14")]
        public string SetMisc14 { get; set; }

        [Column("Set_Misc_15")]
        [NPoco.Column("Set_Misc_15")]
        public string SetMisc15 { get; set; }

        [Column("Set_Misc_16")]
        [NPoco.Column("Set_Misc_16")]
        public string SetMisc16 { get; set; }

        [Column("Set_Misc_17")]
        [NPoco.Column("Set_Misc_17")]
        public string SetMisc17 { get; set; }

        [Column("Set_Misc_18")]
        [NPoco.Column("Set_Misc_18")]
        public string SetMisc18 { get; set; }

        [Column("Set_Misc_19")]
        [NPoco.Column("Set_Misc_19")]
        public string SetMisc19 { get; set; }

        [Column("Set_Misc_20")]
        [NPoco.Column("Set_Misc_20")]
        public string SetMisc20 { get; set; }

        [Column("AS5300PhoneGUID")]
        [NPoco.Column("AS5300PhoneGUID")]
        public Guid? AS5300PhoneGUID { get; set; }

        [Column("CiscoButtonGUID")]
        [NPoco.Column("CiscoButtonGUID")]
        public Guid? CiscoButtonGUID { get; set; }

        /// <summary>
        /// The four section columns starting here are declared in this class but have no constant
        /// in the PhoneBookListingNotInSection SchemaDef.
        /// </summary>
        [Column("Phone_Book_Section_Code")]
        [NPoco.Column("Phone_Book_Section_Code")]
        public string PhoneBookSectionCode { get; set; }

        [Column("Phone_Book_Section_Name")]
        [NPoco.Column("Phone_Book_Section_Name")]
        public string PhoneBookSectionName { get; set; }

        /// <summary>
        /// Nullable int and bool, unlike SortOrder and the listing flags, so a row whose section
        /// values are NULL still maps.
        /// </summary>
        [Column("Section_Sort_Order")]
        [NPoco.Column("Section_Sort_Order")]
        public int? SectionSortOrder { get; set; }

        [Column("Section_New_Page")]
        [NPoco.Column("Section_New_Page")]
        public bool? SectionNewPage { get; set; }

        [Column("Organization_Name")]
        [NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }

        /// <summary>
        /// Organization_Path has no counterpart in the PhoneBookListingNotInSection SchemaDef,
        /// which instead names Organization_Abbreviation, a column this class does not map.
        /// </summary>
        [Column("Organization_Path")]
        [NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }

        [Column("Site")]
        [NPoco.Column("Site")]
        public string Site { get; set; }

        [Column("Site_Code")]
        [NPoco.Column("Site_Code")]
        public string SiteCode { get; set; }

        [Column("Building_Name")]
        [NPoco.Column("Building_Name")]
        public string BuildingName { get; set; }

        [Column("First_Name")]
        [NPoco.Column("First_Name")]
        public string FirstName { get; set; }

        [Column("Last_Name")]
        [NPoco.Column("Last_Name")]
        public string LastName { get; set; }

        #region Miscellaneous

        /// <summary>
        /// Returns a shallow, member-by-member duplicate. Every property is a value type or an
        /// immutable string, so setting a property on the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
             // MemberwiseClone returns object and keeps the runtime type of this, so the cast
             // succeeds for DTOBasic and for any subclass.
             return (DTOBasic)this.MemberwiseClone();
        }
        #endregion Miscellaneous
    }
}
