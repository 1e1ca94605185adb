using System;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.DirectorySimpleList
{
	/// <summary>
	/// Map of schema names to objects used for retrieval.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Name of table for this map.
		/// </summary>
		public const string TableOrViewName = "DirectorySimpleList";

		/// <summary>
		/// Being const, these values are copied into every assembly compiled against them. A
		/// separately built caller keeps the old name until it is rebuilt. The Column attributes on
		/// DTOBasic below repeat the same strings rather than referencing them, so renaming a
		/// column means editing both places. Otherwise names built through SchemaName stop matching
		/// the mapped record.
		/// </summary>
		public const string FdGUID = "GUID";

		public const string FdSwitchGUID = "SwitchGUID";

		public const string FdNumber = "Number";

		public const string FdLastName = "Last_Name";

		public const string FdFirstName = "First_Name";

		public const string FdMiddleName = "Middle_Name";

		public const string FdAltNumber = "Alt_Number";

		public const string FdRank = "Rank";

		public const string FdPublishing = "Publishing";

		public const string FdPersonnel = "Personnel";

		public const string FdJobDescription = "Job_Description";

		public const string FdOfficeSymbol = "Office_Symbol";

		public const string FdOrganization = "Organization";

		public const string FdOrganizationPath = "Organization_Path";

		public const string FdOrganizationAbbreviation = "Organization_Abbreviation";

		public const string FdOrganizationDescription = "Organization_Description";

		public const string FdClassOfService = "Class_Of_Service";

		public const string FdClassOfServiceName = "Class_Of_Service_Name";

		public const string FdClassOfRestriction = "Class_Of_Restriction";

		public const string FdClassOfRestrictionName = "Class_Of_Restriction_Name";

		public const string FdSiteGUID = "SiteGUID";

		public const string FdSite = "Site";

		public const string FdBuilding = "Building";

		public const string FdBuildingGUID = "BuildingGUID";

		public const string FdBuildingDescription = "Building_Description";

		public const string FdFloor = "Floor";

		public const string FdRoom = "Room";

		public const string FdInstallDate = "Install_Date";

		public const string FdDirectoryLineGUID = "DirectoryLineGUID";

		public const string FdActiveOrSuspended = "Active_Or_Suspended";

		public const string FdSetMisc1 = "Set_Misc_1";

		public const string FdSetMisc2 = "Set_Misc_2";

		public const string FdSetMisc3 = "Set_Misc_3";

		public const string FdSetMisc4 = "Set_Misc_4";

		public const string FdDirectoryMisc1 = "Directory_Misc_1";

		public const string FdDirectoryMisc2 = "Directory_Misc_2";

		public const string FdDirectoryMisc3 = "Directory_Misc_3";

		public const string FdDirectoryMisc4 = "Directory_Misc_4";

		public const string FdDirectoryMisc5 = "Directory_Misc_5";

		public const string FdIsMultiLineHuntMember = "IsMultiLineHuntMember";

		public const string FdIsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";

		public const string FdIsSpeedDialGroup = "IsSpeedDialGroup";

	}

	/// <summary>
	/// Map of schema field names to objects used for clause.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns name of table or view.
		/// </summary>
		public string TableOrViewName()
		{
			// SchemaName keeps no state, so any instance returns the same strings. The view name
			// is returned bare, with no schema or delimiters added.
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// Returns (optionally) name of field for GUID with or without table name prefix.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			// FnGUID() returns "GUID" and FnGUID(true) returns "DirectorySimpleList.GUID". The
			// prefix is joined with a single dot, and no brackets or quotes are added around
			// either part.
			var fieldName = SchemaDef.FdGUID;
			// The qualified form lets a query name this view's column when a joined source has a
			// column of the same name. Without an argument, the bare name is returned.
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for SwitchGUID with or without table name prefix.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			// Every Fn method follows this same pattern. Adding a column takes a constant in
			// SchemaDef, a method here and a mapped property in DTOBasic, all spelled alike.
			var fieldName = SchemaDef.FdSwitchGUID;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for Number with or without table name prefix.
		/// </summary>
		public string FnNumber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdNumber;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for LastName with or without table name prefix.
		/// </summary>
		public string FnLastName(bool includeTableName = false)
		{
			// FnLastName(true) returns "DirectorySimpleList.Last_Name". The method name drops the
			// underscores, but the returned text keeps the database spelling.
			var fieldName = SchemaDef.FdLastName;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for FirstName with or without table name prefix.
		/// </summary>
		public string FnFirstName(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdFirstName;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for MiddleName with or without table name prefix.
		/// </summary>
		public string FnMiddleName(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdMiddleName;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for AltNumber with or without table name prefix.
		/// </summary>
		public string FnAltNumber(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAltNumber;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for Rank with or without table name prefix.
		/// </summary>
		public string FnRank(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdRank;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for Publishing with or without table name prefix.
		/// </summary>
		public string FnPublishing(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdPublishing;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for Personnel with or without table name prefix.
		/// </summary>
		public string FnPersonnel(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdPersonnel;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for JobDescription with or without table name prefix.
		/// </summary>
		public string FnJobDescription(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdJobDescription;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for OfficeSymbol with or without table name prefix.
		/// </summary>
		public string FnOfficeSymbol(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdOfficeSymbol;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for Organization with or without table name prefix.
		/// </summary>
		public string FnOrganization(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdOrganization;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for OrganizationPath with or without table name prefix.
		/// </summary>
		public string FnOrganizationPath(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdOrganizationPath;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for OrganizationAbbreviation with or without table name prefix.
		/// </summary>
		public string FnOrganizationAbbreviation(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdOrganizationAbbreviation;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for OrganizationDescription with or without table name prefix.
		/// </summary>
		public string FnOrganizationDescription(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdOrganizationDescription;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for ClassOfService with or without table name prefix.
		/// </summary>
		public string FnClassOfService(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdClassOfService;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for ClassOfServiceName with or without table name prefix.
		/// </summary>
		public string FnClassOfServiceName(bool includeTableName = false)
		{
			// FnClassOfServiceName() returns "Class_Of_Service_Name", the column mapped to Guid?
			// in DTOBasic.
			var fieldName = SchemaDef.FdClassOfServiceName;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for ClassOfRestriction with or without table name prefix.
		/// </summary>
		public string FnClassOfRestriction(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdClassOfRestriction;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for ClassOfRestrictionName with or without table name prefix.
		/// </summary>
		public string FnClassOfRestrictionName(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdClassOfRestrictionName;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for SiteGUID with or without table name prefix.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSiteGUID;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for Site with or without table name prefix.
		/// </summary>
		public string FnSite(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSite;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for Building with or without table name prefix.
		/// </summary>
		public string FnBuilding(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBuilding;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for BuildingGUID with or without table name prefix.
		/// </summary>
		public string FnBuildingGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBuildingGUID;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for BuildingDescription with or without table name prefix.
		/// </summary>
		public string FnBuildingDescription(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBuildingDescription;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for Floor with or without table name prefix.
		/// </summary>
		public string FnFloor(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdFloor;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for Room with or without table name prefix.
		/// </summary>
		public string FnRoom(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdRoom;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for InstallDate with or without table name prefix.
		/// </summary>
		public string FnInstallDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdInstallDate;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for DirectoryLineGUID with or without table name prefix.
		/// </summary>
		public string FnDirectoryLineGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDirectoryLineGUID;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for ActiveOrSuspended with or without table name prefix.
		/// </summary>
		public string FnActiveOrSuspended(bool includeTableName = false)
		{
			// This column appears only in this view. FnActiveOrSuspended(true) returns
			// "DirectorySimpleList.Active_Or_Suspended".
			var fieldName = SchemaDef.FdActiveOrSuspended;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for SetMisc1 with or without table name prefix.
		/// </summary>
		public string FnSetMisc1(bool includeTableName = false)
		{
			// FnSetMisc1(true) returns "DirectorySimpleList.Set_Misc_1". The digit is part of the
			// column name, not an index.
			var fieldName = SchemaDef.FdSetMisc1;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for SetMisc2 with or without table name prefix.
		/// </summary>
		public string FnSetMisc2(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSetMisc2;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for SetMisc3 with or without table name prefix.
		/// </summary>
		public string FnSetMisc3(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSetMisc3;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for SetMisc4 with or without table name prefix.
		/// </summary>
		public string FnSetMisc4(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSetMisc4;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for DirectoryMisc1 with or without table name prefix.
		/// </summary>
		public string FnDirectoryMisc1(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDirectoryMisc1;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for DirectoryMisc2 with or without table name prefix.
		/// </summary>
		public string FnDirectoryMisc2(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDirectoryMisc2;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for DirectoryMisc3 with or without table name prefix.
		/// </summary>
		public string FnDirectoryMisc3(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDirectoryMisc3;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for DirectoryMisc4 with or without table name prefix.
		/// </summary>
		public string FnDirectoryMisc4(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDirectoryMisc4;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for DirectoryMisc5 with or without table name prefix.
		/// </summary>
		public string FnDirectoryMisc5(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDirectoryMisc5;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for IsMultiLineHuntMember with or without table name prefix.
		/// </summary>
		public string FnIsMultiLineHuntMember(bool includeTableName = false)
		{
			// This column name has no underscores, so the C# and database spellings match. With
			// the prefix it is "DirectorySimpleList.IsMultiLineHuntMember".
			var fieldName = SchemaDef.FdIsMultiLineHuntMember;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for IsMultiLineHuntPrimary with or without table name prefix.
		/// </summary>
		public string FnIsMultiLineHuntPrimary(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdIsMultiLineHuntPrimary;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}

		/// <summary>
		/// Returns (optionally) name of field for IsSpeedDialGroup with or without table name prefix.
		/// </summary>
		public string FnIsSpeedDialGroup(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdIsSpeedDialGroup;
			if(includeTableName)
			{
				fieldName = SchemaDef.TableOrViewName + "." + fieldName;
			}
			return fieldName;
		}
	}

    /// <summary>
    /// Basic data about a directory entry
    //  Table/ view name DirectorySimpleList
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("DirectorySimpleList")]
    [TableName("DirectorySimpleList")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField   
    {
        /// <summary>
        /// Mapping follows the same ExplicitColumns rule as the DirectoryUnofficial record. Each
        /// name here must equal the matching SchemaDef constant, or queries built from SchemaName
        /// address columns this record does not read.
        /// </summary>
        [Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID {get; set;}

        [Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        public Guid? SwitchGUID {get; set;}

        [Column("Number")]
        [Unique.Utilities.DTO.Reflection.Column("Number")]
        public string Number {get; set;}

        [Column("Last_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Last_Name")]
        public string LastName {get; set;}

        [Column("First_Name")]
        [Unique.Utilities.DTO.Reflection.Column("First_Name")]
        public string FirstName {get; set;}

        [Column("Middle_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Middle_Name")]
        public string MiddleName {get; set;}

        [Column("Alt_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Alt_Number")]
        public string AltNumber {get; set;}

        [Column("Rank")]
        [Unique.Utilities.DTO.Reflection.Column("Rank")]
        public string Rank {get; set;}

        /// <summary>
        /// Publishing, GUID, SiteGUID and DirectoryLineGUID are non-nullable value types, so a null
        /// from the view cannot be held in them.
        /// </summary>
        [Column("Publishing")]
        [Unique.Utilities.DTO.Reflection.Column("Publishing")]
        public byte Publishing {get; set;}

        [Column("Personnel")]
        [Unique.Utilities.DTO.Reflection.Column("Personnel")]
        public string Personnel {get; set;}

        [Column("Job_Description")]
        [Unique.Utilities.DTO.Reflection.Column("Job_Description")]
        public string JobDescription {get; set;}

        [Column("Office_Symbol")]
        [Unique.Utilities.DTO.Reflection.Column("Office_Symbol")]
        public string OfficeSymbol {get; set;}

        [Column("Organization")]
        [Unique.Utilities.DTO.Reflection.Column("Organization")]
        public string Organization {get; set;}

        [Column("Organization_Path")]
        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        public string OrganizationPath {get; set;}

        [Column("Organization_Abbreviation")]
        [Unique.Utilities.DTO.Reflection.Column("Organization_Abbreviation")]
        public string OrganizationAbbreviation {get; set;}

        [Column("Organization_Description")]
        [Unique.Utilities.DTO.Reflection.Column("Organization_Description")]
        public string OrganizationDescription {get; set;}

        [Column("Class_Of_Service")]
        [Unique.Utilities.DTO.Reflection.Column("Class_Of_Service")]
        public Guid? ClassOfService {get; set;}

        [Column("Class_Of_Service_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Class_Of_Service_Name")]
        public Guid? ClassOfServiceName {get; set;}

        [Column("Class_Of_Restriction")]
        [Unique.Utilities.DTO.Reflection.Column("Class_Of_Restriction")]
        public Guid? ClassOfRestriction {get; set;}

        [Column("Class_Of_Restriction_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Class_Of_Restriction_Name")]
        public Guid? ClassOfRestrictionName {get; set;}

        [Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid SiteGUID {get; set;}

        [Column("Site")]
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        public string Site {get; set;}

        [Column("Building")]
        [Unique.Utilities.DTO.Reflection.Column("Building")]
        public string Building {get; set;}

        [Column("BuildingGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        public Guid? BuildingGUID {get; set;}

        [Column("Building_Description")]
        [Unique.Utilities.DTO.Reflection.Column("Building_Description")]
        public string BuildingDescription {get; set;}

        [Column("Floor")]
        [Unique.Utilities.DTO.Reflection.Column("Floor")]
        public string Floor {get; set;}

        [Column("Room")]
        [Unique.Utilities.DTO.Reflection.Column("Room")]
        public string Room {get; set;}

        [Column("Install_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        public DateTime? InstallDate {get; set;}

        [Column("DirectoryLineGUID")]
        [Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
        public Guid DirectoryLineGUID {get; set;}

        /// <summary>
        /// ActiveOrSuspended is nullable, so null stays distinct from zero.
        /// </summary>
        [Column("Active_Or_Suspended")]
        [Unique.Utilities.DTO.Reflection.Column("Active_Or_Suspended")]
        public byte? ActiveOrSuspended {get; set;}

        [Column("Set_Misc_1")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_1")]
        public string SetMisc1 {get; set;}

        [Column("Set_Misc_2")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_2")]
        public string SetMisc2 {get; set;}

        [Column("Set_Misc_3")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_3")]
        public string SetMisc3 {get; set;}

        [Column("Set_Misc_4")]
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_4")]
        public string SetMisc4 {get; set;}

        [Column("Directory_Misc_1")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_1")]
        public string DirectoryMisc1 {get; set;}

        [Column("Directory_Misc_2")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_2")]
        public string DirectoryMisc2 {get; set;}

        [Column("Directory_Misc_3")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_3")]
        public string DirectoryMisc3 {get; set;}

        [Column("Directory_Misc_4")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_4")]
        public string DirectoryMisc4 {get; set;}

        [Column("Directory_Misc_5")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_5")]
        public string DirectoryMisc5 {get; set;}

        /// <summary>
        /// These flags are mapped as text, not bool, so comparisons must use the view's string
        /// values.
        /// </summary>
        [Column("IsMultiLineHuntMember")]
        [Unique.Utilities.DTO.Reflection.Column("IsMultiLineHuntMember")]
        public string IsMultiLineHuntMember {get; set;}

        [Column("IsMultiLineHuntPrimary")]
        [Unique.Utilities.DTO.Reflection.Column("IsMultiLineHuntPrimary")]
        public string IsMultiLineHuntPrimary {get; set;}

        [Column("IsSpeedDialGroup")]
        [Unique.Utilities.DTO.Reflection.Column("IsSpeedDialGroup")]
        public string IsSpeedDialGroup {get; set;}

        /// <summary>
        /// All properties are value types, nullable value types or immutable strings, so this
        /// shallow copy shares nothing that can change under the original.
        /// </summary>
        public DTOBasic Copy() 
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    
    /// <summary>
    /// Binds CommonQuery to this view's record and declares nothing of its own.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
