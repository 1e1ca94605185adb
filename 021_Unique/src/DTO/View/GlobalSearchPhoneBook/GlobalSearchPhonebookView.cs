/*
 * Maps the GlobalSearchPhoneBook view's column names for query building. SchemaDef holds the view
 * name and each column name as compile-time constants. SchemaName has one method per column that
 * returns the same name, either bare or qualified with the view name. Every column method reads
 * its constant from SchemaDef and, when asked, calls TableOrViewName() for the prefix. That method
 * returns its own copy of the view name rather than reading SchemaDef.TableOrViewName, so renaming
 * the view means changing both strings.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.GlobalSearchPhoneBook
{
    #region View SchemaDef
    /// <summary>
    /// Fields name in docs
    /// </summary>
    #endregion
    public class SchemaDef
    {
        #region View Name
        /// <summary>
        /// The View Name
        /// </summary>
        #endregion
        public const string TableOrViewName = "GlobalSearchPhoneBook";

        #region View Columns
        /// <summary>
        /// Primary Key
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// [NVARCHAR(20), Nullable]
        /// </summary>
        public const string FdSolrCategory = "SolrCategory";
        /// <summary>
        /// [UNIQUEIDENTIFIER , Not Null]
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        /// <summary>
        /// [UNIQUEIDENTIFIER , Not Null]
        /// </summary>
        public const string FdPhoneBookSectionGUID = "PhoneBookSectionGUID";
        /// <summary>
        /// [UNIQUEIDENTIFIER , Not Null]
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";
        /// <summary>
        /// [UNIQUEIDENTIFIER , Nullable]
        /// </summary>
        public const string FdBuildingGUID = "BuildingGUID";
        /// <summary>
        /// [NVARCHAR(20), Nullable]
        /// </summary>
        public const string FdPrimarySearchFieldTelephoneNumber = "PrimarySearchField_Telephone_Number";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldJobTitle = "SecondarySearchField_Job_Title";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldPersonnel = "SecondarySearchField_Personnel";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldOfficeSymbol = "SecondarySearchField_Office_Symbol";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldRoom = "SecondarySearchField_Room";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldKeyword = "SecondarySearchField_Keyword";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldCivilianTelephoneNumber = "SecondarySearchField_Civilian_Telephone_Number";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldContactPhoneNumber = "SecondarySearchField_Contact_Phone_Number";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldSectionName = "SecondarySearchField_Section_Name";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldOrganizationName = "SecondarySearchField_Organization_Name";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldBuildingName = "SecondarySearchField_Building_Name";
        /// <summary>
        /// [NVARCHAR(1024), Nullable]
        /// </summary>
        public const string FdSecondarySearchFieldSite = "SecondarySearchField_Site";

        #endregion

    }

    /// <summary>
    /// Holds no state, so a fresh instance and a shared one give identical results; for example new
    /// SchemaName().FnSiteGUID(true) returns "GlobalSearchPhoneBook.SiteGUID", and FnSiteGUID()
    /// returns "SiteGUID".
    /// </summary>
    public class SchemaName
    {
        #region Schema Name
        /// <summary>
        /// Table or View Name
        /// </summary>
        #endregion
        public string TableOrViewName()
        {
            // This literal is the prefix used by every qualified name below, and it is kept
            // separately from SchemaDef.TableOrViewName, so the two must be changed together.
            return "GlobalSearchPhoneBook";
        }
		#region SchemaName Columns
		/// <summary>
		/// Primary Key
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
		    // Starts from the SchemaDef constant, so the bare name and the constant can never
		    // differ.
		    string name = SchemaDef.FdGUID;
		    // With the default false the method returns the constant unchanged, which suits
		    // queries against the view alone.
		    if (includeTableName)
		    {
		        // Joins the view and column with a single dot, giving
		        // "GlobalSearchPhoneBook.GUID"; no brackets or quotes are added around either
		        // part.
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    // Returns either "GUID" or the qualified form; the result is never null because both
		    // parts are constants.
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(20), Nullable]
		/// </summary>
		public string FnSolrCategory(bool includeTableName = false)
		{
		    // Bare form is "SolrCategory".
		    string name = SchemaDef.FdSolrCategory;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [UNIQUEIDENTIFIER , Not Null]
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
		    string name = SchemaDef.FdSiteGUID;
		    if (includeTableName)
		    {
		        // Qualified result: "GlobalSearchPhoneBook.SiteGUID".
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [UNIQUEIDENTIFIER , Not Null]
		/// </summary>
		public string FnPhoneBookSectionGUID(bool includeTableName = false)
		{
		    string name = SchemaDef.FdPhoneBookSectionGUID;
		    if (includeTableName)
		    {
		        // Qualified result: "GlobalSearchPhoneBook.PhoneBookSectionGUID".
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [UNIQUEIDENTIFIER , Not Null]
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName = false)
		{
		    // Bare form is "OrganizationGUID".
		    string name = SchemaDef.FdOrganizationGUID;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [UNIQUEIDENTIFIER , Nullable]
		/// </summary>
		public string FnBuildingGUID(bool includeTableName = false)
		{
		    string name = SchemaDef.FdBuildingGUID;
		    if (includeTableName)
		    {
		        // Qualified result: "GlobalSearchPhoneBook.BuildingGUID".
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(20), Nullable]
		/// </summary>
		public string FnPrimarySearchFieldTelephoneNumber(bool includeTableName = false)
		{
		    // The returned string keeps its underscores, "PrimarySearchField_Telephone_Number",
		    // although the method name has none.
		    string name = SchemaDef.FdPrimarySearchFieldTelephoneNumber;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldJobTitle(bool includeTableName = false)
		{
		    string name = SchemaDef.FdSecondarySearchFieldJobTitle;
		    if (includeTableName)
		    {
		        // Qualified result: "GlobalSearchPhoneBook.SecondarySearchField_Job_Title".
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldPersonnel(bool includeTableName = false)
		{
		    // Bare form is "SecondarySearchField_Personnel".
		    string name = SchemaDef.FdSecondarySearchFieldPersonnel;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldOfficeSymbol(bool includeTableName = false)
		{
		    string name = SchemaDef.FdSecondarySearchFieldOfficeSymbol;
		    if (includeTableName)
		    {
		        // Qualified result: "GlobalSearchPhoneBook.SecondarySearchField_Office_Symbol".
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldRoom(bool includeTableName = false)
		{
		    // Bare form is "SecondarySearchField_Room".
		    string name = SchemaDef.FdSecondarySearchFieldRoom;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldKeyword(bool includeTableName = false)
		{
		    string name = SchemaDef.FdSecondarySearchFieldKeyword;
		    if (includeTableName)
		    {
		        // Qualified result: "GlobalSearchPhoneBook.SecondarySearchField_Keyword".
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldCivilianTelephoneNumber(bool includeTableName = false)
		{
		    // Bare form is "SecondarySearchField_Civilian_Telephone_Number".
		    string name = SchemaDef.FdSecondarySearchFieldCivilianTelephoneNumber;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldContactPhoneNumber(bool includeTableName = false)
		{
		    string name = SchemaDef.FdSecondarySearchFieldContactPhoneNumber;
		    if (includeTableName)
		    {
		        // Qualified result:
		        // "GlobalSearchPhoneBook.SecondarySearchField_Contact_Phone_Number".
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldSectionName(bool includeTableName = false)
		{
		    // Bare form is "SecondarySearchField_Section_Name".
		    string name = SchemaDef.FdSecondarySearchFieldSectionName;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldOrganizationName(bool includeTableName = false)
		{
		    string name = SchemaDef.FdSecondarySearchFieldOrganizationName;
		    if (includeTableName)
		    {
		        // Qualified result:
		        // "GlobalSearchPhoneBook.SecondarySearchField_Organization_Name".
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldBuildingName(bool includeTableName = false)
		{
		    // Bare form is "SecondarySearchField_Building_Name".
		    string name = SchemaDef.FdSecondarySearchFieldBuildingName;
		    if (includeTableName)
		    {
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldSite(bool includeTableName = false)
		{
		    string name = SchemaDef.FdSecondarySearchFieldSite;
		    if (includeTableName)
		    {
		        // Qualified result: "GlobalSearchPhoneBook.SecondarySearchField_Site"; this method
		        // is the last in the class and follows the same pattern as the others.
		        name = string.Format("{0}.{1}", TableOrViewName(), name);
		    }
		    return name;
		}
		#endregion

	}
}
