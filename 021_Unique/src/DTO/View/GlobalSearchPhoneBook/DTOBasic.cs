/*
 * Maps rows of the GlobalSearchPhoneBook table or view onto DTOBasic, one property per column.
 * Each property names its column as the same string literal in both of its Column attributes, so
 * the two must be changed together. Of the five Guid columns, only GUID is non-nullable; the other
 * four can hold null. Copy returns a shallow copy that shares no mutable state with the original.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.GlobalSearchPhoneBook
{
    #region DTOBasic

    /// <summary>
    /// TableOrView and TableName both name "GlobalSearchPhoneBook", and these two attributes must
    /// agree for both mappings to target the same source.
    /// </summary>
    [Serializable]
    [TableOrView("GlobalSearchPhoneBook")]
    [TableName("GlobalSearchPhoneBook")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region GUID
        /// <summary>
        /// The only non-nullable Guid here; both attributes name the column "GUID".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        #endregion // GUID

        #region SolrCategory
        [Unique.Utilities.DTO.Reflection.Column("SolrCategory"), Unique.Lib.NPoco.Column("SolrCategory")]
        public string SolrCategory { get; set; }
        #endregion // SolrCategory

        #region SiteGUID
        /// <summary>
        /// A nullable Guid, so a row can have no site. It is separate from the text column
        /// SecondarySearchFieldSite.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID"), Unique.Lib.NPoco.Column("SiteGUID")]
        public System.Guid? SiteGUID { get; set; }
        #endregion // SiteGUID

        #region PhoneBookSectionGUID
        /// <summary>
        /// A nullable Guid whose readable counterpart is SecondarySearchFieldSectionName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PhoneBookSectionGUID"), Unique.Lib.NPoco.Column("PhoneBookSectionGUID")]
        public System.Guid? PhoneBookSectionGUID { get; set; }
        #endregion // PhoneBookSectionGUID

        #region OrganizationGUID
        /// <summary>
        /// A nullable Guid paired with the text column SecondarySearchFieldOrganizationName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID"), Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
        #endregion // OrganizationGUID

        #region BuildingGUID
        /// <summary>
        /// A nullable Guid paired with the text column SecondarySearchFieldBuildingName.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID"), Unique.Lib.NPoco.Column("BuildingGUID")]
        public System.Guid? BuildingGUID { get; set; }
        #endregion // BuildingGUID

        #region PrimarySearchField_Telephone_Number
        /// <summary>
        /// This is the one primary search column in this row; the property name drops the
        /// underscores that "PrimarySearchField_Telephone_Number" keeps.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Telephone_Number"), Unique.Lib.NPoco.Column("PrimarySearchField_Telephone_Number")]
        public string PrimarySearchFieldTelephoneNumber { get; set; }
        #endregion // PrimarySearchField_Telephone_Number

        #region SecondarySearchField_Job_Title
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Job_Title"), Unique.Lib.NPoco.Column("SecondarySearchField_Job_Title")]
        public string SecondarySearchFieldJobTitle { get; set; }
        #endregion // SecondarySearchField_Job_Title

        #region SecondarySearchField_Personnel
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Personnel"), Unique.Lib.NPoco.Column("SecondarySearchField_Personnel")]
        public string SecondarySearchFieldPersonnel { get; set; }
        #endregion // SecondarySearchField_Personnel

        #region SecondarySearchField_Office_Symbol
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Office_Symbol"), Unique.Lib.NPoco.Column("SecondarySearchField_Office_Symbol")]
        public string SecondarySearchFieldOfficeSymbol { get; set; }
        #endregion // SecondarySearchField_Office_Symbol

        #region SecondarySearchField_Room
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Room"), Unique.Lib.NPoco.Column("SecondarySearchField_Room")]
        public string SecondarySearchFieldRoom { get; set; }
        #endregion // SecondarySearchField_Room

        #region SecondarySearchField_Keyword
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Keyword"), Unique.Lib.NPoco.Column("SecondarySearchField_Keyword")]
        public string SecondarySearchFieldKeyword { get; set; }
        #endregion // SecondarySearchField_Keyword

        #region SecondarySearchField_Civilian_Telephone_Number
        /// <summary>
        /// This is a separate column from PrimarySearchFieldTelephoneNumber and
        /// SecondarySearchFieldContactPhoneNumber, although all three hold phone numbers as
        /// strings.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Civilian_Telephone_Number"), Unique.Lib.NPoco.Column("SecondarySearchField_Civilian_Telephone_Number")]
        public string SecondarySearchFieldCivilianTelephoneNumber { get; set; }
        #endregion // SecondarySearchField_Civilian_Telephone_Number

        #region SecondarySearchField_Contact_Phone_Number
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Contact_Phone_Number"), Unique.Lib.NPoco.Column("SecondarySearchField_Contact_Phone_Number")]
        public string SecondarySearchFieldContactPhoneNumber { get; set; }
        #endregion // SecondarySearchField_Contact_Phone_Number

        #region SecondarySearchField_Section_Name
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Section_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_Section_Name")]
        public string SecondarySearchFieldSectionName { get; set; }
        #endregion // SecondarySearchField_Section_Name

        #region SecondarySearchField_Organization_Name
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Organization_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchFieldOrganizationName { get; set; }
        #endregion // SecondarySearchField_Organization_Name

        #region SecondarySearchField_Building_Name
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Building_Name"), Unique.Lib.NPoco.Column("SecondarySearchField_Building_Name")]
        public string SecondarySearchFieldBuildingName { get; set; }
        #endregion // SecondarySearchField_Building_Name

        #region SecondarySearchField_Site
        /// <summary>
        /// This is the last mapped column; a new column needs its own property carrying both Column
        /// attributes with the same literal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Site"), Unique.Lib.NPoco.Column("SecondarySearchField_Site")]
        public string SecondarySearchFieldSite { get; set; }
        #endregion // SecondarySearchField_Site

        /// <summary> Make a shallow copy of data into another object </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies every field. All of them are Guids, nullable Guids or
            // immutable strings, so editing the copy leaves the original unchanged.
            return (DTOBasic)MemberwiseClone();
        }
	}
	#endregion // DTOBasic
}
