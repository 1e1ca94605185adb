/*
 * Maps one row of the hardware view to an object that two attribute-driven mappers can fill: the
 * unqualified TableOrView and Column attributes, and the TableName, ExplicitColumns and Column
 * attributes from Unique.Lib.NPoco. Every column attribute takes its name from a SchemaDef
 * constant, so the strings live in one place and both mappers see the same names. The two key
 * columns are non-nullable Guids, the dates and the other Guid columns are nullable, and the rest
 * are strings. Copy gives a second instance that can be edited on its own.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobHardware {
    using System;
    using Unique.Utilities.DTO.Reflection;
    using System.Data.SqlClient;
    using Unique.CoreBase.DTO;
    
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName("PreventiveMaintenanceJobHardware")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic :  IDTOBase, GUIDField {
        [Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPreventiveMaintenanceJobGUID)]
        public System.Guid PreventiveMaintenanceJobGUID {get;set;}

        [Column(SchemaDef.FdHardwareType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareType)]
        public string HardwareType {get;set;}

        [Column(SchemaDef.FdVendorName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorName)]
        public string VendorName {get;set;}

        [Column(SchemaDef.FdOrganizationName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
        public string OrganizationName {get;set;}

        [Column(SchemaDef.FdOrganizationPath)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationPath)]
        public string OrganizationPath {get;set;}

        [Column(SchemaDef.FdSite)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
        public string Site {get;set;}

        [Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID {get;set;}

        [Column(SchemaDef.FdHardwareIdentifier)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareIdentifier)]
        public string HardwareIdentifier {get;set;}

        [Column(SchemaDef.FdHardwarePurchaseDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwarePurchaseDate)]
        public DateTime? HardwarePurchaseDate {get;set;}

        [Column(SchemaDef.FdHardwareTypeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareTypeGUID)]
        public Guid? HardwareTypeGUID {get;set;}

        [Column(SchemaDef.FdVendorGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdVendorGUID)]
        public Guid? VendorGUID {get;set;}

        [Column(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public Guid? OrganizationGUID {get;set;}

        [Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID {get;set;}

        [Column(SchemaDef.FdHardwareManufacturer)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareManufacturer)]
        public string HardwareManufacturer {get;set;}

        [Column(SchemaDef.FdHardwareModelNumber)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareModelNumber)]
        public string HardwareModelNumber {get;set;}

        [Column(SchemaDef.FdHardwareModelDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareModelDescription)]
        public string HardwareModelDescription {get;set;}

        [Column(SchemaDef.FdHardwareUserName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareUserName)]
        public string HardwareUserName {get;set;}

        [Column(SchemaDef.FdHardwareUserPhone)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareUserPhone)]
        public string HardwareUserPhone {get;set;}

        [Column(SchemaDef.FdHardwareUserEmail)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareUserEmail)]
        public string HardwareUserEmail {get;set;}

        [Column(SchemaDef.FdHardwareMemo)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareMemo)]
        public string HardwareMemo {get;set;}

        [Column(SchemaDef.FdHardwareDate1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareDate1)]
        public DateTime? HardwareDate1 {get;set;}

        [Column(SchemaDef.FdHardwareDate2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareDate2)]
        public DateTime? HardwareDate2 {get;set;}

        [Column(SchemaDef.FdHardwareDate3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareDate3)]
        public DateTime? HardwareDate3 {get;set;}

        [Column(SchemaDef.FdHardwareMisc1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareMisc1)]
        public string HardwareMisc1 {get;set;}

        [Column(SchemaDef.FdHardwareMisc2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareMisc2)]
        public string HardwareMisc2 {get;set;}

        [Column(SchemaDef.FdHardwareMisc3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareMisc3)]
        public string HardwareMisc3 {get;set;}

        [Column(SchemaDef.FdHardwareMisc4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareMisc4)]
        public string HardwareMisc4 {get;set;}

        [Column(SchemaDef.FdHardwareMisc5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHardwareMisc5)]
        public string HardwareMisc5 {get;set;}

    
        
        /// <summary>
        /// MemberwiseClone makes a shallow copy, and that is enough here. Every property is a value
        /// type, a nullable value type or an immutable string, so editing the copy never changes
        /// the source. A mutable reference property added later would be shared by both instances.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }

    }
}
