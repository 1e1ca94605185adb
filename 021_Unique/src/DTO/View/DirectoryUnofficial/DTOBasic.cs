/*
 * Maps one row of the DirectoryUnofficial view onto a serializable object through two parallel
 * sets of attributes: the NPoco ones (TableName, ExplicitColumns, Column) and the project's own
 * reflection ones (TableOrView, Column). Because of ExplicitColumns, NPoco maps only properties
 * that carry its Column attribute, so a new property without one is ignored by NPoco. The Query
 * subclass ties the shared CommonQuery machinery to this DTO type, and Copy gives callers a
 * separate instance to change.
 */
using System;
using Unique.CoreBase;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.DirectoryUnofficial
{
    /// <summary>
    /// Basic data about a directory entry.
    //  Table/ view name DirectoryUnofficial
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("DirectoryUnofficial")]
    [TableName("DirectoryUnofficial")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField   
    {
        /// <summary>
        /// Each property repeats its column name in both the NPoco and the reflection Column
        /// attribute, so renaming a column means changing both strings, or the two mappings will
        /// disagree. GUID, SiteGUID and DirectoryLineGUID are non-nullable Guid, unlike the Guid?
        /// columns below.
        /// </summary>
        [Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID {get; set;}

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

        /// <summary>
        /// Publishing is a non-nullable byte, so an unset instance holds 0 rather than null, while
        /// AccountStatus and InstallDate below are nullable and can report an absent value.
        /// </summary>
        [Column("Publishing")]
        [Unique.Utilities.DTO.Reflection.Column("Publishing")]
        public byte Publishing {get; set;}

        [Column("Alt_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Alt_Number")]
        public string AltNumber {get; set;}

        [Column("Rank")]
        [Unique.Utilities.DTO.Reflection.Column("Rank")]
        public string Rank {get; set;}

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

        /// <summary>
        /// These four class-of-service and class-of-restriction columns, including the ones ending
        /// in Name, are all mapped as Guid? rather than string, so the view must supply identifier
        /// values for them.
        /// </summary>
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

        [Column("Personnel")]
        [Unique.Utilities.DTO.Reflection.Column("Personnel")]
        public string Personnel {get; set;}

        [Column("Job_Description")]
        [Unique.Utilities.DTO.Reflection.Column("Job_Description")]
        public string JobDescription {get; set;}

        /// <summary>
        /// Account_Number and Account_Status are mapped here but have no counterpart in the
        /// DirectorySimpleList DTO, so code that converts between the two types cannot carry them
        /// across.
        /// </summary>
        [Column("Account_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        public string AccountNumber {get; set;}

        [Column("Account_Status")]
        [Unique.Utilities.DTO.Reflection.Column("Account_Status")]
        public byte? AccountStatus {get; set;}

        [Column("Office_Symbol")]
        [Unique.Utilities.DTO.Reflection.Column("Office_Symbol")]
        public string OfficeSymbol {get; set;}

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

        [Column("Install_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        public DateTime? InstallDate {get; set;}

        /// <summary>
        /// SwitchGUID is declared near the end of this class but second in the DirectorySimpleList
        /// DTO. Mapping goes by the column name in the attribute, not by property order, so the
        /// order does not matter.
        /// </summary>
        [Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        public Guid? SwitchGUID {get; set;}

        [Column("DirectoryLineGUID")]
        [Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
        public Guid DirectoryLineGUID {get; set;}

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
        /// Official is the second column with no counterpart in the DirectorySimpleList DTO. It is
        /// held as a string like the three Is* columns above it.
        /// </summary>
        [Column("Official")]
        [Unique.Utilities.DTO.Reflection.Column("Official")]
        public string Official {get; set;}

        /// <summary>
        /// Returns a new instance with every property value copied over.
        /// </summary>
        public DTOBasic Copy() 
        {
            // MemberwiseClone makes a shallow copy. Every property here is a value type or an
            // immutable string, so setting a property on the copy leaves the original unchanged.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    
    /// <summary>
    /// Declares no members of its own, so all of its behaviour comes from CommonQuery. The type
    /// argument binds that behaviour to this view's DTOBasic rather than to the DirectorySimpleList
    /// class of the same name.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
