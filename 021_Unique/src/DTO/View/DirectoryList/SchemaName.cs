/*
 * Describes the DirectoryList view in three ways that must stay in step: SchemaName returns each
 * column name as a string, either bare or prefixed with the view name; DTOBasic maps one row of
 * the view onto typed properties through two sets of column attributes; and Query ties DTOBasic to
 * the shared query base class. Because the column names are repeated as literals in SchemaName, in
 * both attributes on each property and in the class-level table attributes, renaming a column or
 * the view means changing every copy. The nullability of each property records which columns may
 * hold no value.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.DirectoryList
{
    /// <summary>
    /// Unlike the const-based SchemaDef of the other view, these names come from instance methods,
    /// so a caller creates a SchemaName before asking for a column name.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal that each Fn method below uses as its prefix; those methods do
        /// not call this one, so a new view name has to be written into each of them as well.
        /// </summary>
        public string TableOrViewName()
        { return "DirectoryList"; }

        /// <summary>
        /// Each Fn method follows one pattern: it starts from the bare column name and, only when
        /// includeTableName is true, prefixes the view name and a dot. For example, FnGUID()
        /// returns "GUID" and FnGUID(true) returns "DirectoryList.GUID". The qualified form tells
        /// this view's column apart from a column of the same name in another table in the same SQL
        /// statement.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fname = "GUID";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// The column this name refers to maps to a nullable Guid in DTOBasic, so the stored value
        /// may be absent.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fname = "SwitchGUID";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnNumber(bool includeTableName = false)
        {
            string fname = "Number";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// The name keeps its underscore, so FnButtonNumber(true) yields
        /// "DirectoryList.Button_Number", which matches the column attribute on
        /// DTOBasic.ButtonNumber.
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string fname = "Button_Number";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnPrimaryNumber(bool includeTableName = false)
        {
            string fname = "Primary_Number";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// The three name parts are separate columns; no combined name column exists in this view.
        /// </summary>
        public string FnLastName(bool includeTableName = false)
        {
            string fname = "Last_Name";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnFirstName(bool includeTableName = false)
        {
            string fname = "First_Name";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnMiddleName(bool includeTableName = false)
        {
            string fname = "Middle_Name";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnAltNumber(bool includeTableName = false)
        {
            string fname = "Alt_Number";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnRank(bool includeTableName = false)
        {
            string fname = "Rank";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnPublishing(bool includeTableName = false)
        {
            string fname = "Publishing";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// Personnel, Job_Description and Office_Symbol also exist in the
        /// DirectoryLinePhoneBookLookup view under the same column names.
        /// </summary>
        public string FnPersonnel(bool includeTableName = false)
        {
            string fname = "Personnel";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnJobDescription(bool includeTableName = false)
        {
            string fname = "Job_Description";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string fname = "Office_Symbol";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// The four Organization columns are separate text columns, and each one has its own method
        /// and its own DTOBasic property.
        /// </summary>
        public string FnOrganization(bool includeTableName = false)
        {
            string fname = "Organization";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnOrganizationPath(bool includeTableName = false)
        {
            string fname = "Organization_Path";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnOrganizationAbbreviation(bool includeTableName = false)
        {
            string fname = "Organization_Abbreviation";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnOrganizationDescription(bool includeTableName = false)
        {
            string fname = "Organization_Description";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// Both the Class_Of_Service column and the Class_Of_Service_Name column map to nullable
        /// Guid properties in DTOBasic.
        /// </summary>
        public string FnClassOfService(bool includeTableName = false)
        {
            string fname = "Class_Of_Service";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnClassOfServiceName(bool includeTableName = false)
        {
            string fname = "Class_Of_Service_Name";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnClassOfRestriction(bool includeTableName = false)
        {
            string fname = "Class_Of_Restriction";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnClassOfRestrictionName(bool includeTableName = false)
        {
            string fname = "Class_Of_Restriction_Name";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// SiteGUID is the identifier column, and Site is a separate text column; DTOBasic requires
        /// a value for SiteGUID.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string fname = "SiteGUID";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnSite(bool includeTableName = false)
        {
            string fname = "Site";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// The account and billing columns map to a nullable int and nullable DateTime values in
        /// DTOBasic, so any of them may be empty.
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            string fname = "Account_Number";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnAccountStatus(bool includeTableName = false)
        {
            string fname = "Account_Status";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnBillingStartDate(bool includeTableName = false)
        {
            string fname = "Billing_Start_Date";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnBillingEndDate(bool includeTableName = false)
        {
            string fname = "Billing_End_Date";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// Building is the text column and BuildingGUID is the identifier column; the
        /// DirectoryLinePhoneBookLookup view exposes only the identifier.
        /// </summary>
        public string FnBuilding(bool includeTableName = false)
        {
            string fname = "Building";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string fname = "BuildingGUID";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnBuildingDescription(bool includeTableName = false)
        {
            string fname = "Building_Description";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnFloor(bool includeTableName = false)
        {
            string fname = "Floor";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnRoom(bool includeTableName = false)
        {
            string fname = "Room";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// The Install_Date column maps to a nullable DateTime in DTOBasic.
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string fname = "Install_Date";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// The DirectoryLineGUID column is non-nullable in DTOBasic, unlike most of the other Guid
        /// columns here.
        /// </summary>
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string fname = "DirectoryLineGUID";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// This view exposes Set_Misc_1 through Set_Misc_4 only, so there are no methods for higher
        /// numbers, although the DirectoryLinePhoneBookLookup view defines them up to 20.
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string fname = "Set_Misc_1";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnSetMisc2(bool includeTableName = false)
        {
            string fname = "Set_Misc_2";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnSetMisc3(bool includeTableName = false)
        {
            string fname = "Set_Misc_3";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnSetMisc4(bool includeTableName = false)
        {
            string fname = "Set_Misc_4";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// Only Directory_Misc_1 through Directory_Misc_5 are exposed here, against 10 in the
        /// DirectoryLinePhoneBookLookup view.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string fname = "Directory_Misc_1";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string fname = "Directory_Misc_2";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string fname = "Directory_Misc_3";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string fname = "Directory_Misc_4";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string fname = "Directory_Misc_5";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// The columns whose names begin with Is are read into string properties in DTOBasic, not
        /// bool, so a caller compares their text.
        /// </summary>
        public string FnIsMultiLineHuntMember(bool includeTableName = false)
        {
            string fname = "IsMultiLineHuntMember";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnIsMultiLineHuntPrimary(bool includeTableName = false)
        {
            string fname = "IsMultiLineHuntPrimary";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        public string FnIsSpeedDialGroup(bool includeTableName = false)
        {
            string fname = "IsSpeedDialGroup";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
        /// <summary>
        /// This is the last name method; every column with a property in DTOBasic has a matching
        /// method here.
        /// </summary>
        public string FnOfficial(bool includeTableName = false)
        {
            string fname = "Official";
            if (includeTableName)
            {
                fname = "DirectoryList" + "." + fname;
            }
            return fname;
        }
    }

    /// <summary>
    /// Carries two sets of mapping attributes at once: the Unique.Lib.NPoco ExplicitColumns,
    /// TableName and Column attributes, and the TableOrView and Column attributes from the imported
    /// namespaces. ExplicitColumns means a property is mapped only when it carries a Column
    /// attribute, so a new property without one is ignored by that mapper. Serializable lets the
    /// runtime serializer copy its fields.
    /// </summary>
    [System.Serializable, Unique.Lib.NPoco.ExplicitColumns]
    [TableOrView("DirectoryList")]
    [Unique.Lib.NPoco.TableName("DirectoryList")]
    public class DTOBasic
        : IDTOBase
        , GUIDField
    {
        /// <summary>
        /// This property meets the GUIDField interface, and it is the only Guid besides SiteGUID
        /// and DirectoryLineGUID that cannot be null.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID"), Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// A nullable Guid, so a row with no SwitchGUID value still maps.
        /// </summary>
        [Unique.Lib.NPoco.Column("SwitchGUID"), Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }
        [Unique.Lib.NPoco.Column("Number"), Column("Number")]
        public string Number { get; set; }
        /// <summary>
        /// Declared as byte, so it holds values from 0 to 255 and cannot represent a missing value.
        /// </summary>
        [Unique.Lib.NPoco.Column("Button_Number"), Column("Button_Number")]
        public byte ButtonNumber { get; set; }
        [Unique.Lib.NPoco.Column("Primary_Number"), Column("Primary_Number")]
        public string PrimaryNumber { get; set; }
        [Unique.Lib.NPoco.Column("Last_Name"), Column("Last_Name")]
        public string LastName { get; set; }
        [Unique.Lib.NPoco.Column("First_Name"), Column("First_Name")]
        public string FirstName { get; set; }
        [Unique.Lib.NPoco.Column("Middle_Name"), Column("Middle_Name")]
        public string MiddleName { get; set; }
        [Unique.Lib.NPoco.Column("Alt_Number"), Column("Alt_Number")]
        public string AltNumber { get; set; }
        [Unique.Lib.NPoco.Column("Rank"), Column("Rank")]
        public string Rank { get; set; }
        /// <summary>
        /// Publishing is also a byte, while the column of the same name in the other view is
        /// described only by its name.
        /// </summary>
        [Unique.Lib.NPoco.Column("Publishing"), Column("Publishing")]
        public byte Publishing { get; set; }
        [Unique.Lib.NPoco.Column("Personnel"), Column("Personnel")]
        public string Personnel { get; set; }
        [Unique.Lib.NPoco.Column("Job_Description"), Column("Job_Description")]
        public string JobDescription { get; set; }
        [Unique.Lib.NPoco.Column("Office_Symbol"), Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }
        [Unique.Lib.NPoco.Column("Organization"), Column("Organization")]
        public string Organization { get; set; }
        [Unique.Lib.NPoco.Column("Organization_Path"), Column("Organization_Path")]
        public string OrganizationPath { get; set; }
        [Unique.Lib.NPoco.Column("Organization_Abbreviation"), Column("Organization_Abbreviation")]
        public string OrganizationAbbreviation { get; set; }
        [Unique.Lib.NPoco.Column("Organization_Description"), Column("Organization_Description")]
        public string OrganizationDescription { get; set; }
        /// <summary>
        /// The Class_Of_Service and Class_Of_Restriction pairs, the name columns included, are all
        /// nullable Guids.
        /// </summary>
        [Unique.Lib.NPoco.Column("Class_Of_Service"), Column("Class_Of_Service")]
        public Guid? ClassOfService { get; set; }
        [Unique.Lib.NPoco.Column("Class_Of_Service_Name"), Column("Class_Of_Service_Name")]
        public Guid? ClassOfServiceName { get; set; }
        [Unique.Lib.NPoco.Column("Class_Of_Restriction"), Column("Class_Of_Restriction")]
        public Guid? ClassOfRestriction { get; set; }
        [Unique.Lib.NPoco.Column("Class_Of_Restriction_Name"), Column("Class_Of_Restriction_Name")]
        public Guid? ClassOfRestrictionName { get; set; }
        /// <summary>
        /// The site identifier is non-nullable, so every row read into this type carries a
        /// SiteGUID.
        /// </summary>
        [Unique.Lib.NPoco.Column("SiteGUID"), Column("SiteGUID")]
        public Guid SiteGUID { get; set; }
        [Unique.Lib.NPoco.Column("Site"), Column("Site")]
        public string Site { get; set; }
        [Unique.Lib.NPoco.Column("Account_Number"), Column("Account_Number")]
        public string AccountNumber { get; set; }
        /// <summary>
        /// Nullable int, so an account with no status value reads as null rather than zero.
        /// </summary>
        [Unique.Lib.NPoco.Column("Account_Status"), Column("Account_Status")]
        public int? AccountStatus { get; set; }
        /// <summary>
        /// The billing start and end dates are both nullable, so an open-ended billing period can
        /// have no end date.
        /// </summary>
        [Unique.Lib.NPoco.Column("Billing_Start_Date"), Column("Billing_Start_Date")]
        public DateTime? BillingStartDate { get; set; }
        [Unique.Lib.NPoco.Column("Billing_End_Date"), Column("Billing_End_Date")]
        public DateTime? BillingEndDate { get; set; }
        [Unique.Lib.NPoco.Column("Building"), Column("Building")]
        public string Building { get; set; }
        /// <summary>
        /// Nullable, unlike SiteGUID, so a line may have no building.
        /// </summary>
        [Unique.Lib.NPoco.Column("BuildingGUID"), Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }
        [Unique.Lib.NPoco.Column("Building_Description"), Column("Building_Description")]
        public string BuildingDescription { get; set; }
        [Unique.Lib.NPoco.Column("Floor"), Column("Floor")]
        public string Floor { get; set; }
        [Unique.Lib.NPoco.Column("Room"), Column("Room")]
        public string Room { get; set; }
        /// <summary>
        /// Nullable, like the billing dates.
        /// </summary>
        [Unique.Lib.NPoco.Column("Install_Date"), Column("Install_Date")]
        public DateTime? InstallDate { get; set; }
        /// <summary>
        /// Non-nullable, so every row links to a directory line identifier.
        /// </summary>
        [Unique.Lib.NPoco.Column("DirectoryLineGUID"), Column("DirectoryLineGUID")]
        public Guid DirectoryLineGUID { get; set; }
        /// <summary>
        /// The Set_Misc and Directory_Misc properties are plain strings with no length rule in this
        /// type.
        /// </summary>
        [Unique.Lib.NPoco.Column("Set_Misc_1"), Column("Set_Misc_1")]
        public string SetMisc1 { get; set; }
        [Unique.Lib.NPoco.Column("Set_Misc_2"), Column("Set_Misc_2")]
        public string SetMisc2 { get; set; }
        [Unique.Lib.NPoco.Column("Set_Misc_3"), Column("Set_Misc_3")]
        public string SetMisc3 { get; set; }
        [Unique.Lib.NPoco.Column("Set_Misc_4"), Column("Set_Misc_4")]
        public string SetMisc4 { get; set; }
        [Unique.Lib.NPoco.Column("Directory_Misc_1"), Column("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }
        [Unique.Lib.NPoco.Column("Directory_Misc_2"), Column("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }
        [Unique.Lib.NPoco.Column("Directory_Misc_3"), Column("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }
        [Unique.Lib.NPoco.Column("Directory_Misc_4"), Column("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }
        [Unique.Lib.NPoco.Column("Directory_Misc_5"), Column("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }
        /// <summary>
        /// These four properties hold the columns as text, matching the string return of their
        /// names in SchemaName.
        /// </summary>
        [Unique.Lib.NPoco.Column("IsMultiLineHuntMember"), Column("IsMultiLineHuntMember")]
        public string IsMultiLineHuntMember { get; set; }
        [Unique.Lib.NPoco.Column("IsMultiLineHuntPrimary"), Column("IsMultiLineHuntPrimary")]
        public string IsMultiLineHuntPrimary { get; set; }
        [Unique.Lib.NPoco.Column("IsSpeedDialGroup"), Column("IsSpeedDialGroup")]
        public string IsSpeedDialGroup { get; set; }
        [Unique.Lib.NPoco.Column("Official"), Column("Official")]
        public string Official { get; set; }
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
        /// value type or an immutable string, so changing a property on the copy does not change
        /// the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Supplies DTOBasic as the row type for the shared CommonQuery base class and adds no members
    /// of its own.
    /// </summary>
    public class Query : DAODataCommand.CommonQuery<DTOBasic>
    {
        /// <summary>
        /// The parameterless constructor only calls the base constructor, so all query setup comes
        /// from CommonQuery.
        /// </summary>
        public Query()
            : base()
        { }
    }
}
