/*
 * Describes one row of the PhoneBookListing table in two linked forms. SchemaName returns the
 * table's column names as strings for building query text, and DTOBasic holds one row's values,
 * with attributes that let a data layer map columns to properties by name. The two classes are
 * tied together only by matching string literals: each column name a SchemaName method returns
 * also appears in the ColumnAttribute and NPoco column attribute of the matching DTOBasic
 * property. Neither class shares state with the other, and no call order is needed. SchemaName
 * methods are pure string builders, and DTOBasic is a property bag with a shallow Copy.
 */
namespace Unique.DTO.Table.PhoneBookListing
{
    #region SchemaName Class

    /// <summary>
    /// Has no fields, so any instance gives the same answers and one instance can be reused freely.
    /// Each Fn method follows one pattern: start from the bare column name and, only when
    /// includeTableName is true, prepend "PhoneBookListing." so the name can be used where several
    /// tables share a query and a bare name would be ambiguous.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text used in the TableOrViewAttribute and TableName attributes on
        /// DTOBasic, so a rename has to be made in all three places or queries built from this
        /// string will target a different table than the mapped class.
        /// </summary>
        public string TableOrViewName() { return "PhoneBookListing"; }
        /// <summary>
        /// With the default argument this returns "GUID"; FnGUID(true) returns
        /// "PhoneBookListing.GUID". This is the column the primary key attributes on DTOBasic point
        /// at.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string s = "GUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// The foreign-key style columns like this one map to nullable Guid properties on DTOBasic,
        /// so the column can hold no value for a row.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false) { string s = "SiteGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnPhoneBookSectionGUID(bool includeTableName = false) { string s = "PhoneBookSectionGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnOrganizationGUID(bool includeTableName = false) { string s = "OrganizationGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// The database name keeps underscores ("Telephone_Number") while the method and the
        /// DTOBasic property drop them (TelephoneNumber), so always take column text from these
        /// methods rather than from property names; reflecting on the property name gives a string
        /// no column has.
        /// </summary>
        public string FnTelephoneNumber(bool includeTableName = false) { string s = "Telephone_Number"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnJobTitle(bool includeTableName = false) { string s = "Job_Title"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnPersonnel(bool includeTableName = false) { string s = "Personnel"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnOfficeSymbol(bool includeTableName = false) { string s = "Office_Symbol"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnBuildingGUID(bool includeTableName = false) { string s = "BuildingGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnRoom(bool includeTableName = false) { string s = "Room"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// Maps to the non-nullable int SortOrder; FnSortOrder(true) gives
        /// "PhoneBookListing.Sort_Order", usable in an ORDER BY that joins other tables.
        /// </summary>
        public string FnSortOrder(bool includeTableName = false) { string s = "Sort_Order"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnKeyword(bool includeTableName = false) { string s = "Keyword"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// The flag columns from here through Font_Italic map to non-nullable bool properties, so a
        /// row read into DTOBasic always has true or false for them.
        /// </summary>
        public string FnPublishListing(bool includeTableName = false) { string s = "Publish_Listing"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnPrintBuildingNumber(bool includeTableName = false) { string s = "Print_Building_Number"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnPrintOrganizationCode(bool includeTableName = false) { string s = "Print_Organization_Code"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnFontBold(bool includeTableName = false) { string s = "Font_Bold"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnFontUnderline(bool includeTableName = false) { string s = "Font_Underline"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnFontItalic(bool includeTableName = false) { string s = "Font_Italic"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// This and the next two columns map to byte properties on DTOBasic, which can hold only 0
        /// through 255.
        /// </summary>
        public string FnIndentLevel(bool includeTableName = false) { string s = "Indent_Level"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnBlankLinesAbove(bool includeTableName = false) { string s = "Blank_Lines_Above"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnTrailingDigitCount(bool includeTableName = false) { string s = "Trailing_Digit_Count"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnCivilianTelephoneNumber(bool includeTableName = false) { string s = "Civilian_Telephone_Number"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnContactPhoneNumber(bool includeTableName = false) { string s = "Contact_Phone_Number"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryLineGUID(bool includeTableName = false) { string s = "DirectoryLineGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// Names the row-version column; DTOBasic marks its property NotUpdateable and maps it
        /// through a version attribute instead of a plain column attribute, so use this name for
        /// reading or comparing, not as a target of an assignment in update text.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false) { string s = "VersionStamp"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnStandardDirectoryGUID(bool includeTableName = false) { string s = "StandardDirectoryGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnMultipleListingGUID(bool includeTableName = false) { string s = "MultipleListingGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSubscriberGUID(bool includeTableName = false) { string s = "SubscriberGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// The five Phone_Book_Miscellaneous columns are numbered from 1, and the numeric suffix is
        /// part of the column name itself, joined by an underscore.
        /// </summary>
        public string FnPhoneBookMiscellaneous1(bool includeTableName = false) { string s = "Phone_Book_Miscellaneous_1"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnPhoneBookMiscellaneous2(bool includeTableName = false) { string s = "Phone_Book_Miscellaneous_2"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnPhoneBookMiscellaneous3(bool includeTableName = false) { string s = "Phone_Book_Miscellaneous_3"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnPhoneBookMiscellaneous4(bool includeTableName = false) { string s = "Phone_Book_Miscellaneous_4"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnPhoneBookMiscellaneous5(bool includeTableName = false) { string s = "Phone_Book_Miscellaneous_5"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnPhoneBookMemo(bool includeTableName = false) { string s = "Phone_Book_Memo"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// The ten Directory_Misc columns use a different prefix from the Phone_Book_Miscellaneous
        /// ones; the two groups map to separate sets of string properties.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false) { string s = "Directory_Misc_1"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryMisc2(bool includeTableName = false) { string s = "Directory_Misc_2"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryMisc3(bool includeTableName = false) { string s = "Directory_Misc_3"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryMisc4(bool includeTableName = false) { string s = "Directory_Misc_4"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryMisc5(bool includeTableName = false) { string s = "Directory_Misc_5"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryMisc6(bool includeTableName = false) { string s = "Directory_Misc_6"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryMisc7(bool includeTableName = false) { string s = "Directory_Misc_7"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryMisc8(bool includeTableName = false) { string s = "Directory_Misc_8"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryMisc9(bool includeTableName = false) { string s = "Directory_Misc_9"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnDirectoryMisc10(bool includeTableName = false) { string s = "Directory_Misc_10"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// Twenty Set_Misc columns, numbered 1 to 20, each mapped to a string property of the same
        /// number on DTOBasic.
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false) { string s = "Set_Misc_1"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc2(bool includeTableName = false) { string s = "Set_Misc_2"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc3(bool includeTableName = false) { string s = "Set_Misc_3"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc4(bool includeTableName = false) { string s = "Set_Misc_4"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc5(bool includeTableName = false) { string s = "Set_Misc_5"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc6(bool includeTableName = false) { string s = "Set_Misc_6"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc7(bool includeTableName = false) { string s = "Set_Misc_7"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc8(bool includeTableName = false) { string s = "Set_Misc_8"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc9(bool includeTableName = false) { string s = "Set_Misc_9"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc10(bool includeTableName = false) { string s = "Set_Misc_10"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc11(bool includeTableName = false) { string s = "Set_Misc_11"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc12(bool includeTableName = false) { string s = "Set_Misc_12"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc13(bool includeTableName = false) { string s = "Set_Misc_13"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc14(bool includeTableName = false) { string s = "Set_Misc_14"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc15(bool includeTableName = false) { string s = "Set_Misc_15"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc16(bool includeTableName = false) { string s = "Set_Misc_16"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc17(bool includeTableName = false) { string s = "Set_Misc_17"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc18(bool includeTableName = false) { string s = "Set_Misc_18"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc19(bool includeTableName = false) { string s = "Set_Misc_19"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        public string FnSetMisc20(bool includeTableName = false) { string s = "Set_Misc_20"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// The method name keeps the column's spelling exactly, since this column has no
        /// underscores to drop.
        /// </summary>
        public string FnAS5300PhoneGUID(bool includeTableName = false) { string s = "AS5300PhoneGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
        /// <summary>
        /// Last of the 66 column-name methods, one for each mapped property on DTOBasic; adding a
        /// column means adding a method here and a property there with the same literal.
        /// </summary>
        public string FnCiscoButtonGUID(bool includeTableName = false) { string s = "CiscoButtonGUID"; if (includeTableName) { s = "PhoneBookListing." + s; } return s; }
    }

    #endregion

    #region Table Class

    /// <summary>
    /// One instance holds one PhoneBookListing row. Two attribute families describe the same
    /// mapping: the Unique.Utilities.DTO.Reflection attributes and the NPoco ones carry identical
    /// table and column names and must be kept in step. ExplicitColumns tells NPoco to map only
    /// properties that carry a column attribute, so a new property without one is ignored by NPoco.
    /// Serializable allows runtime serialization of the whole object, which works here because
    /// every property is a primitive, Guid or string.
    /// </summary>
    [System.Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("PhoneBookListing")]
    [Unique.Lib.NPoco.TableName("PhoneBookListing")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        #region Properties
        /// <summary>
        /// The only non-nullable Guid, marked as primary key for both attribute families; a freshly
        /// constructed instance holds Guid.Empty here until a caller assigns a real key.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Nullable Guid, so an unset reference is null rather than Guid.Empty; the other Guid
        /// references on this class follow the same rule.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PhoneBookSectionGUID")]
        [Unique.Lib.NPoco.Column("PhoneBookSectionGUID")]
        public System.Guid? PhoneBookSectionGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// Strings default to null on a new instance, so a row built in code and never assigned
        /// these values carries nulls unless the caller fills them in.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Telephone_Number")]
        [Unique.Lib.NPoco.Column("Telephone_Number")]
        public string TelephoneNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Job_Title")]
        [Unique.Lib.NPoco.Column("Job_Title")]
        public string JobTitle { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Personnel")]
        [Unique.Lib.NPoco.Column("Personnel")]
        public string Personnel { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Office_Symbol")]
        [Unique.Lib.NPoco.Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")]
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        public System.Guid? BuildingGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")]
        [Unique.Lib.NPoco.Column("Room")]
        public string Room { get; set; }

        /// <summary>
        /// Non-nullable int: a new instance starts at 0, and an unassigned value is
        /// indistinguishable from an explicit 0 when the row is saved.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Sort_Order")]
        [Unique.Lib.NPoco.Column("Sort_Order")]
        public int SortOrder { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Keyword")]
        [Unique.Lib.NPoco.Column("Keyword")]
        public string Keyword { get; set; }

        /// <summary>
        /// Bool flags default to false on a new instance, so a listing created in code is
        /// unpublished unless PublishListing is set to true.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Publish_Listing")]
        [Unique.Lib.NPoco.Column("Publish_Listing")]
        public bool PublishListing { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Print_Building_Number")]
        [Unique.Lib.NPoco.Column("Print_Building_Number")]
        public bool PrintBuildingNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Print_Organization_Code")]
        [Unique.Lib.NPoco.Column("Print_Organization_Code")]
        public bool PrintOrganizationCode { get; set; }

        /// <summary>
        /// The three font flags are independent bools; any combination, including all three true,
        /// can be stored.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Font_Bold")]
        [Unique.Lib.NPoco.Column("Font_Bold")]
        public bool FontBold { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Font_Underline")]
        [Unique.Lib.NPoco.Column("Font_Underline")]
        public bool FontUnderline { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Font_Italic")]
        [Unique.Lib.NPoco.Column("Font_Italic")]
        public bool FontItalic { get; set; }

        /// <summary>
        /// Byte keeps the value within 0 to 255; assigning a larger int needs an explicit cast,
        /// which wraps in an unchecked context (300 becomes 44).
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Indent_Level")]
        [Unique.Lib.NPoco.Column("Indent_Level")]
        public byte IndentLevel { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Blank_Lines_Above")]
        [Unique.Lib.NPoco.Column("Blank_Lines_Above")]
        public byte BlankLinesAbove { get; set; }

        /// <summary>
        /// Also a byte, with the same 0 to 255 range as IndentLevel and BlankLinesAbove.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Trailing_Digit_Count")]
        [Unique.Lib.NPoco.Column("Trailing_Digit_Count")]
        public byte TrailingDigitCount { get; set; }

        /// <summary>
        /// Stored as a separate string column from TelephoneNumber and ContactPhoneNumber; the
        /// class does not relate or check the three numbers against each other.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Civilian_Telephone_Number")]
        [Unique.Lib.NPoco.Column("Civilian_Telephone_Number")]
        public string CivilianTelephoneNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Contact_Phone_Number")]
        [Unique.Lib.NPoco.Column("Contact_Phone_Number")]
        public string ContactPhoneNumber { get; set; }

        /// <summary>
        /// Nullable Guid reference like the others; null means the row has no linked value for this
        /// column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID")]
        [Unique.Lib.NPoco.Column("DirectoryLineGUID")]
        public System.Guid? DirectoryLineGUID { get; set; }

        /// <summary>
        /// Held as a long and marked as an NPoco row-version column, so the database rather than
        /// the caller supplies its value, and NPoco uses it for optimistic concurrency on update.
        /// The NotUpdateableAttribute keeps the reflection-based layer from writing it. Values set
        /// on this property in code are not meant to be persisted.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VersionStamp")]
        [Unique.Utilities.DTO.Reflection.NotUpdateableAttribute()]
        [Unique.Lib.NPoco.VersionColumn("VersionStamp", Unique.Lib.NPoco.VersionColumnType.RowVersion)]
        public long VersionStamp { get; set; }

        /// <summary>
        /// This and the next two are nullable Guid references with the same null meaning as
        /// SiteGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("StandardDirectoryGUID")]
        [Unique.Lib.NPoco.Column("StandardDirectoryGUID")]
        public System.Guid? StandardDirectoryGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("MultipleListingGUID")]
        [Unique.Lib.NPoco.Column("MultipleListingGUID")]
        public System.Guid? MultipleListingGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// Five free-form string columns; property names drop the underscore before the number
        /// (PhoneBookMiscellaneous1 for Phone_Book_Miscellaneous_1).
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Book_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("Phone_Book_Miscellaneous_1")]
        public string PhoneBookMiscellaneous1 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Book_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("Phone_Book_Miscellaneous_2")]
        public string PhoneBookMiscellaneous2 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Book_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("Phone_Book_Miscellaneous_3")]
        public string PhoneBookMiscellaneous3 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Book_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("Phone_Book_Miscellaneous_4")]
        public string PhoneBookMiscellaneous4 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Book_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("Phone_Book_Miscellaneous_5")]
        public string PhoneBookMiscellaneous5 { get; set; }

        /// <summary>
        /// A free-form string column with no length or format rule applied by this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Phone_Book_Memo")]
        [Unique.Lib.NPoco.Column("Phone_Book_Memo")]
        public string PhoneBookMemo { get; set; }

        /// <summary>
        /// Ten numbered string columns, Directory_Misc_1 through Directory_Misc_10, each mapped to
        /// DirectoryMisc with the same number.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_1")]
        [Unique.Lib.NPoco.Column("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_2")]
        [Unique.Lib.NPoco.Column("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_3")]
        [Unique.Lib.NPoco.Column("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_4")]
        [Unique.Lib.NPoco.Column("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_5")]
        [Unique.Lib.NPoco.Column("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_6")]
        [Unique.Lib.NPoco.Column("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_7")]
        [Unique.Lib.NPoco.Column("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_8")]
        [Unique.Lib.NPoco.Column("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_9")]
        [Unique.Lib.NPoco.Column("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_10")]
        [Unique.Lib.NPoco.Column("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }

        /// <summary>
        /// Twenty numbered string columns, Set_Misc_1 through Set_Misc_20, following the same
        /// naming rule as the other numbered groups.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_1")]
        [Unique.Lib.NPoco.Column("Set_Misc_1")]
        public string SetMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_2")]
        [Unique.Lib.NPoco.Column("Set_Misc_2")]
        public string SetMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_3")]
        [Unique.Lib.NPoco.Column("Set_Misc_3")]
        public string SetMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_4")]
        [Unique.Lib.NPoco.Column("Set_Misc_4")]
        public string SetMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_5")]
        [Unique.Lib.NPoco.Column("Set_Misc_5")]
        public string SetMisc5 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_6")]
        [Unique.Lib.NPoco.Column("Set_Misc_6")]
        public string SetMisc6 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_7")]
        [Unique.Lib.NPoco.Column("Set_Misc_7")]
        public string SetMisc7 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_8")]
        [Unique.Lib.NPoco.Column("Set_Misc_8")]
        public string SetMisc8 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_9")]
        [Unique.Lib.NPoco.Column("Set_Misc_9")]
        public string SetMisc9 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_10")]
        [Unique.Lib.NPoco.Column("Set_Misc_10")]
        public string SetMisc10 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_11")]
        [Unique.Lib.NPoco.Column("Set_Misc_11")]
        public string SetMisc11 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_12")]
        [Unique.Lib.NPoco.Column("Set_Misc_12")]
        public string SetMisc12 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_13")]
        [Unique.Lib.NPoco.Column("Set_Misc_13")]
        public string SetMisc13 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_14")]
        [Unique.Lib.NPoco.Column("Set_Misc_14")]
        public string SetMisc14 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_15")]
        [Unique.Lib.NPoco.Column("Set_Misc_15")]
        public string SetMisc15 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_16")]
        [Unique.Lib.NPoco.Column("Set_Misc_16")]
        public string SetMisc16 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_17")]
        [Unique.Lib.NPoco.Column("Set_Misc_17")]
        public string SetMisc17 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_18")]
        [Unique.Lib.NPoco.Column("Set_Misc_18")]
        public string SetMisc18 { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_19")]
        [Unique.Lib.NPoco.Column("Set_Misc_19")]
        public string SetMisc19 { get; set; }

        /// <summary>
        /// Last of the Set_Misc group; the numbering stops at 20 in both this class and SchemaName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_20")]
        [Unique.Lib.NPoco.Column("Set_Misc_20")]
        public string SetMisc20 { get; set; }

        /// <summary>
        /// Property name and column name are spelled the same here, since the column has no
        /// underscores.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("AS5300PhoneGUID")]
        [Unique.Lib.NPoco.Column("AS5300PhoneGUID")]
        public System.Guid? AS5300PhoneGUID { get; set; }

        /// <summary>
        /// Final mapped column, a nullable Guid reference like the other GUID-suffixed properties.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CiscoButtonGUID")]
        [Unique.Lib.NPoco.Column("CiscoButtonGUID")]
        public System.Guid? CiscoButtonGUID { get; set; }

        #endregion

        #region Methods
        /// <summary>
        /// MemberwiseClone makes a shallow copy, but every property here is a value type or an
        /// immutable string, so changing a property on the copy never changes the original. The
        /// copy keeps the same GUID and VersionStamp, so saving it targets the same row as the
        /// source unless the caller assigns a new key.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
        #endregion
    }

    #endregion
}
