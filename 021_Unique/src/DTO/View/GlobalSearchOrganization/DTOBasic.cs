/*
 * Describes the GlobalSearchOrganization table or view in three parts. SchemaDef holds its
 * seventeen column names as compile-time constants. SchemaName returns the same names from
 * instance methods that can prefix "GlobalSearchOrganization.". DTOBasic is the row type, with one
 * property for each of those columns. Each DTOBasic property passes a SchemaDef constant to the
 * Unique.Lib.NPoco.Column attribute and repeats the literal in the other Column attribute, while
 * SchemaName keeps copies of its own, so a renamed column must be changed in all of these places.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.GlobalSearchOrganization
{
    #region SchemaDef

	/// <summary>
	/// Because these are const, DTOBasic can use them as attribute arguments; referencing
	/// assemblies hold copies of the values until rebuilt. The names drop underscores:
	/// FdSecondarySearchFieldOrgMisc1 holds "SecondarySearchField_Org_Misc_1".
	/// </summary>
	public class SchemaDef
	{

		/// <summary>
		/// The name of the table or view that this view is based
		/// </summary>
		public const String TableOrViewName = "GlobalSearchOrganization";
		
		/// <summary>
		/// The name for the GUID field
		/// </summary>
		public const String FdGUID = "GUID";
		
		/// <summary>
		/// The name for the SolrCategory field
		/// </summary>
		public const String FdSolrCategory = "SolrCategory";
		
		/// <summary>
		/// The name for the TCOGuid field
		/// </summary>
		public const String FdTCOGuid = "TCOGuid";
		
		/// <summary>
		/// The name for the CommandingOfficerGUID field
		/// </summary>
		public const String FdCommandingOfficerGUID = "CommandingOfficerGUID";
		
		/// <summary>
		/// The name for the ResourceManagerGUID field
		/// </summary>
		public const String FdResourceManagerGUID = "ResourceManagerGUID";
		
		/// <summary>
		/// The name for the PrimarySearchField_Organization_Name field
		/// </summary>
		public const String FdPrimarySearchFieldOrganizationName = "PrimarySearchField_Organization_Name";
		
		/// <summary>
		/// The name for the SecondarySearchField_Abbreviation field
		/// </summary>
		public const String FdSecondarySearchFieldAbbreviation = "SecondarySearchField_Abbreviation";
		
		/// <summary>
		/// The name for the SecondarySearchField_Organization_Path field
		/// </summary>
		public const String FdSecondarySearchFieldOrganizationPath = "SecondarySearchField_Organization_Path";
		
		/// <summary>
		/// The name for the SecondarySearchField_Code field
		/// </summary>
		public const String FdSecondarySearchFieldCode = "SecondarySearchField_Code";
		
		/// <summary>
		/// The name for the SecondarySearchField_Org_Misc_1 field
		/// </summary>
		public const String FdSecondarySearchFieldOrgMisc1 = "SecondarySearchField_Org_Misc_1";
		
		/// <summary>
		/// The name for the SecondarySearchField_Org_Misc_2 field
		/// </summary>
		public const String FdSecondarySearchFieldOrgMisc2 = "SecondarySearchField_Org_Misc_2";
		
		/// <summary>
		/// The name for the SecondarySearchField_Org_Misc_3 field
		/// </summary>
		public const String FdSecondarySearchFieldOrgMisc3 = "SecondarySearchField_Org_Misc_3";
		
		/// <summary>
		/// The name for the SecondarySearchField_Org_Misc_4 field
		/// </summary>
		public const String FdSecondarySearchFieldOrgMisc4 = "SecondarySearchField_Org_Misc_4";
		
		/// <summary>
		/// The name for the SecondarySearchField_Org_Misc_5 field
		/// </summary>
		public const String FdSecondarySearchFieldOrgMisc5 = "SecondarySearchField_Org_Misc_5";
		
		/// <summary>
		/// The name for the SecondarySearchField_Telephone_Control_Officer_Group field
		/// </summary>
		public const String FdSecondarySearchFieldTelephoneControlOfficerGroup = "SecondarySearchField_Telephone_Control_Officer_Group";
		
		/// <summary>
		/// The name for the SecondarySearchField_Commanding_Officer field
		/// </summary>
		public const String FdSecondarySearchFieldCommandingOfficer = "SecondarySearchField_Commanding_Officer";
		
		/// <summary>
		/// The name for the SecondarySearchField_Resource_Manager field
		/// </summary>
		public const String FdSecondarySearchFieldResourceManager = "SecondarySearchField_Resource_Manager";
	}
    #endregion // SchemaDef

    #region SchemaName

    /// <summary>
    /// Has no fields, so every instance gives the same answers. Each Fn method returns its bare
    /// column name, or "GlobalSearchOrganization.&lt;column&gt;" when includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Matches SchemaDef.TableOrViewName and the prefix hardcoded in every Fn method below; a
        /// rename must touch all of them.
        /// </summary>
        public string TableOrViewName()
        {
            return "GlobalSearchOrganization";
        }

        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns "GlobalSearchOrganization.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SolrCategory", or "GlobalSearchOrganization.SolrCategory" when qualified.
        /// </summary>
        public string FnSolrCategory(bool includeTableName = false)
        {
            string result = "SolrCategory";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "TCOGuid" with that exact casing, which differs from the "GUID" spelling used by
        /// the other id columns.
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string result = "TCOGuid";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "CommandingOfficerGUID", the id column; FnSecondarySearchFieldCommandingOfficer
        /// names a different column.
        /// </summary>
        public string FnCommandingOfficerGUID(bool includeTableName = false)
        {
            string result = "CommandingOfficerGUID";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "ResourceManagerGUID", the id column, which is separate from
        /// "SecondarySearchField_Resource_Manager".
        /// </summary>
        public string FnResourceManagerGUID(bool includeTableName = false)
        {
            string result = "ResourceManagerGUID";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "PrimarySearchField_Organization_Name"; qualified, it becomes
        /// "GlobalSearchOrganization.PrimarySearchField_Organization_Name".
        /// </summary>
        public string FnPrimarySearchFieldOrganizationName(bool includeTableName = false)
        {
            string result = "PrimarySearchField_Organization_Name";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Abbreviation", matching
        /// SchemaDef.FdSecondarySearchFieldAbbreviation.
        /// </summary>
        public string FnSecondarySearchFieldAbbreviation(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Abbreviation";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Organization_Path", bare or qualified.
        /// </summary>
        public string FnSecondarySearchFieldOrganizationPath(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Organization_Path";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Code", with the table prefix only on request.
        /// </summary>
        public string FnSecondarySearchFieldCode(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Code";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// This is the first of five numbered methods, Misc1 to Misc5, whose columns read
        /// "Org_Misc" and not "Organization_Misc": "SecondarySearchField_Org_Misc_1".
        /// </summary>
        public string FnSecondarySearchFieldOrgMisc1(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Org_Misc_1";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Org_Misc_2".
        /// </summary>
        public string FnSecondarySearchFieldOrgMisc2(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Org_Misc_2";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Org_Misc_3", or the same name after
        /// "GlobalSearchOrganization." when qualified.
        /// </summary>
        public string FnSecondarySearchFieldOrgMisc3(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Org_Misc_3";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Org_Misc_4"; pairs with
        /// SchemaDef.FdSecondarySearchFieldOrgMisc4.
        /// </summary>
        public string FnSecondarySearchFieldOrgMisc4(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Org_Misc_4";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// This is the last numbered method: "SecondarySearchField_Org_Misc_5".
        /// </summary>
        public string FnSecondarySearchFieldOrgMisc5(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Org_Misc_5";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Telephone_Control_Officer_Group", the longest column name
        /// in this view.
        /// </summary>
        public string FnSecondarySearchFieldTelephoneControlOfficerGroup(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Telephone_Control_Officer_Group";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Commanding_Officer", which is separate from the
        /// CommandingOfficerGUID id column.
        /// </summary>
        public string FnSecondarySearchFieldCommandingOfficer(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Commanding_Officer";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }

        /// <summary>
        /// Returns "SecondarySearchField_Resource_Manager"; qualified, it becomes
        /// "GlobalSearchOrganization.SecondarySearchField_Resource_Manager".
        /// </summary>
        public string FnSecondarySearchFieldResourceManager(bool includeTableName = false)
        {
            string result = "SecondarySearchField_Resource_Manager";

            if (includeTableName)
            {
                result = $"GlobalSearchOrganization.{result}";
            }
            return result;
        }
    }

    #endregion // SchemaName

    #region DTOBasic

    /// <summary>
    /// TableOrView and TableName both name "GlobalSearchOrganization", and every property names its
    /// column twice, once as a literal and once through SchemaDef. The two names must stay equal
    /// for both mappings to read the same column.
    /// </summary>
    [Serializable]
    [TableOrView("GlobalSearchOrganization")]
    [TableName("GlobalSearchOrganization")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region GUID
        /// <summary>
        /// GUID is a non-nullable Guid, unlike the three other Guid columns in this row, so it
        /// cannot hold null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }
        #endregion // GUID

        #region SolrCategory
        [Unique.Utilities.DTO.Reflection.Column("SolrCategory"), Unique.Lib.NPoco.Column(SchemaDef.FdSolrCategory)]
        public string SolrCategory { get; set; }
        #endregion // SolrCategory

        #region TCOGuid
        /// <summary>
        /// A nullable Guid, so a row can carry no value here. The column keeps its "TCOGuid"
        /// casing.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid"), Unique.Lib.NPoco.Column(SchemaDef.FdTCOGuid)]
        public System.Guid? TCOGuid { get; set; }
        #endregion // TCOGuid

        #region CommandingOfficerGUID
        /// <summary>
        /// A nullable Guid; the readable text for the same officer is held separately in
        /// SecondarySearchFieldCommandingOfficer.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CommandingOfficerGUID"), Unique.Lib.NPoco.Column(SchemaDef.FdCommandingOfficerGUID)]
        public System.Guid? CommandingOfficerGUID { get; set; }
        #endregion // CommandingOfficerGUID

        #region ResourceManagerGUID
        /// <summary>
        /// A nullable Guid, mapped to "ResourceManagerGUID" and paired with the text column
        /// SecondarySearchFieldResourceManager.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ResourceManagerGUID"), Unique.Lib.NPoco.Column(SchemaDef.FdResourceManagerGUID)]
        public System.Guid? ResourceManagerGUID { get; set; }
        #endregion // ResourceManagerGUID

        #region PrimarySearchField_Organization_Name
        /// <summary>
        /// The property name drops the underscores that the column name in both attributes keeps.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Organization_Name"), Unique.Lib.NPoco.Column(SchemaDef.FdPrimarySearchFieldOrganizationName)]
        public string PrimarySearchFieldOrganizationName { get; set; }
        #endregion // PrimarySearchField_Organization_Name

        #region SecondarySearchField_Abbreviation
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Abbreviation"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldAbbreviation)]
        public string SecondarySearchFieldAbbreviation { get; set; }
        #endregion // SecondarySearchField_Abbreviation

        #region SecondarySearchField_Organization_Path
        /// <summary>
        /// A string property; a null string here is left unchanged by Copy, which shares the
        /// reference.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Organization_Path"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldOrganizationPath)]
        public string SecondarySearchFieldOrganizationPath { get; set; }
        #endregion // SecondarySearchField_Organization_Path

        #region SecondarySearchField_Code
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Code"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldCode)]
        public string SecondarySearchFieldCode { get; set; }
        #endregion // SecondarySearchField_Code

        #region SecondarySearchField_Org_Misc_1
        /// <summary>
        /// The five Misc properties are plain strings mapped one to one to
        /// "SecondarySearchField_Org_Misc_1" to "_5".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Org_Misc_1"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldOrgMisc1)]
        public string SecondarySearchFieldOrgMisc1 { get; set; }
        #endregion // SecondarySearchField_Org_Misc_1

        #region SecondarySearchField_Org_Misc_2
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Org_Misc_2"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldOrgMisc2)]
        public string SecondarySearchFieldOrgMisc2 { get; set; }
        #endregion // SecondarySearchField_Org_Misc_2

        #region SecondarySearchField_Org_Misc_3
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Org_Misc_3"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldOrgMisc3)]
        public string SecondarySearchFieldOrgMisc3 { get; set; }
        #endregion // SecondarySearchField_Org_Misc_3

        #region SecondarySearchField_Org_Misc_4
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Org_Misc_4"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldOrgMisc4)]
        public string SecondarySearchFieldOrgMisc4 { get; set; }
        #endregion // SecondarySearchField_Org_Misc_4

        #region SecondarySearchField_Org_Misc_5
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Org_Misc_5"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldOrgMisc5)]
        public string SecondarySearchFieldOrgMisc5 { get; set; }
        #endregion // SecondarySearchField_Org_Misc_5

        #region SecondarySearchField_Telephone_Control_Officer_Group
        /// <summary>
        /// Mapped through SchemaDef.FdSecondarySearchFieldTelephoneControlOfficerGroup and the
        /// equal literal in the first attribute.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Telephone_Control_Officer_Group"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldTelephoneControlOfficerGroup)]
        public string SecondarySearchFieldTelephoneControlOfficerGroup { get; set; }
        #endregion // SecondarySearchField_Telephone_Control_Officer_Group

        #region SecondarySearchField_Commanding_Officer
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Commanding_Officer"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldCommandingOfficer)]
        public string SecondarySearchFieldCommandingOfficer { get; set; }
        #endregion // SecondarySearchField_Commanding_Officer

        #region SecondarySearchField_Resource_Manager
        /// <summary>
        /// This is the last mapped column; a column added to the view needs a property here, a
        /// SchemaDef constant and a SchemaName method.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Resource_Manager"), Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldResourceManager)]
        public string SecondarySearchFieldResourceManager { get; set; }
        #endregion // SecondarySearchField_Resource_Manager

        /// <summary> Make a shallow copy of data into another object </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies each field. Guids are values and strings are immutable, so
            // changes to the copy's properties never reach the original.
            return (DTOBasic)MemberwiseClone();
        }
	}
	#endregion // DTOBasic
}
