namespace Unique.DTO.View.DirectoryOfficial
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

    /// <summary>
    /// Defines the <see cref="DTOBasic" />.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Gets or sets the Guid.
        /// </summary>
        [Column(SchemaDef.FdGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Gets or sets the Number.
        /// </summary>
        [Column(SchemaDef.FdNumber)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNumber)]
        public string Number { get; set; }

        /// <summary>
        /// Gets or sets the LastName.
        /// </summary>
        [Column(SchemaDef.FdLastName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastName)]
        public string LastName { get; set; }

        /// <summary>
        /// Gets or sets the FirstName.
        /// </summary>
        [Column(SchemaDef.FdFirstName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFirstName)]
        public string FirstName { get; set; }

        /// <summary>
        /// Gets or sets the MiddleName.
        /// </summary>
        [Column(SchemaDef.FdMiddleName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMiddleName)]
        public string MiddleName { get; set; }

        /// <summary>
        /// Gets or sets the Publishing.
        /// </summary>
        [Column(SchemaDef.FdPublishing)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPublishing)]
        public byte Publishing { get; set; }

        /// <summary>
        /// Gets or sets the AltNumber.
        /// </summary>
        [Column(SchemaDef.FdAltNumber)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAltNumber)]
        public string AltNumber { get; set; }

        /// <summary>
        /// Gets or sets the Rank.
        /// </summary>
        [Column(SchemaDef.FdRank)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRank)]
        public string Rank { get; set; }

        /// <summary>
        /// Gets or sets the Organization.
        /// </summary>
        [Column(SchemaDef.FdOrganization)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganization)]
        public string Organization { get; set; }

        /// <summary>
        /// Gets or sets the OrganizationPath.
        /// </summary>
        [Column(SchemaDef.FdOrganizationPath)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationPath)]
        public string OrganizationPath { get; set; }

        /// <summary>
        /// Gets or sets the OrganizationAbbreviation.
        /// </summary>
        [Column(SchemaDef.FdOrganizationAbbreviation)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationAbbreviation)]
        public string OrganizationAbbreviation { get; set; }

        /// <summary>
        /// Gets or sets the OrganizationDescription.
        /// </summary>
        [Column(SchemaDef.FdOrganizationDescription)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationDescription)]
        public string OrganizationDescription { get; set; }

        /// <summary>
        /// Gets or sets the ClassOfService.
        /// </summary>
        [Column(SchemaDef.FdClassOfService)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdClassOfService)]
        public Guid? ClassOfService { get; set; }

        /// <summary>
        /// Gets or sets the ClassOfServiceName.
        /// </summary>
        [Column(SchemaDef.FdClassOfServiceName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdClassOfServiceName)]
        public Guid? ClassOfServiceName { get; set; }

        /// <summary>
        /// Gets or sets the ClassOfRestriction.
        /// </summary>
        [Column(SchemaDef.FdClassOfRestriction)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdClassOfRestriction)]
        public Guid? ClassOfRestriction { get; set; }

        /// <summary>
        /// Gets or sets the ClassOfRestrictionName.
        /// </summary>
        [Column(SchemaDef.FdClassOfRestrictionName)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdClassOfRestrictionName)]
        public Guid? ClassOfRestrictionName { get; set; }

        /// <summary>
        /// Gets or sets the Personnel.
        /// </summary>
        [Column(SchemaDef.FdPersonnel)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPersonnel)]
        public string Personnel { get; set; }

        /// <summary>
        /// Gets or sets the JobDescription.
        /// </summary>
        [Column(SchemaDef.FdJobDescription)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJobDescription)]
        public string JobDescription { get; set; }

        /// <summary>
        /// Gets or sets the AccountNumber.
        /// </summary>
        [Column(SchemaDef.FdAccountNumber)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber)]
        public string AccountNumber { get; set; }

        /// <summary>
        /// Gets or sets the AccountStatus.
        /// </summary>
        [Column(SchemaDef.FdAccountStatus)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountStatus)]
        public int? AccountStatus { get; set; }

        /// <summary>
        /// Gets or sets the BillingStartDate.
        /// </summary>
        [Column(SchemaDef.FdBillingStartDate)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingStartDate)]
        public DateTime? BillingStartDate { get; set; }

        /// <summary>
        /// Gets or sets the BillingEndDate.
        /// </summary>
        [Column(SchemaDef.FdBillingEndDate)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingEndDate)]
        public DateTime? BillingEndDate { get; set; }

        /// <summary>
        /// Gets or sets the OfficeSymbol.
        /// </summary>
        [Column(SchemaDef.FdOfficeSymbol)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOfficeSymbol)]
        public string OfficeSymbol { get; set; }

        /// <summary>
        /// Gets or sets the SiteGUID.
        /// </summary>
        [Column(SchemaDef.FdSiteGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        public Guid SiteGUID { get; set; }

        /// <summary>
        /// Gets or sets the Site.
        /// </summary>
        [Column(SchemaDef.FdSite)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSite)]
        public string Site { get; set; }

        /// <summary>
        /// Gets or sets the Building.
        /// </summary>
        [Column(SchemaDef.FdBuilding)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuilding)]
        public string Building { get; set; }

        /// <summary>
        /// Gets or sets the BuildingGUID.
        /// </summary>
        [Column(SchemaDef.FdBuildingGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingGUID)]
        public Guid? BuildingGUID { get; set; }

        /// <summary>
        /// Gets or sets the BuildingDescription.
        /// </summary>
        [Column(SchemaDef.FdBuildingDescription)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingDescription)]
        public string BuildingDescription { get; set; }

        /// <summary>
        /// Gets or sets the Floor.
        /// </summary>
        [Column(SchemaDef.FdFloor)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFloor)]
        public string Floor { get; set; }

        /// <summary>
        /// Gets or sets the Room.
        /// </summary>
        [Column(SchemaDef.FdRoom)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRoom)]
        public string Room { get; set; }

        /// <summary>
        /// Gets or sets the SetMisc1.
        /// </summary>
        [Column(SchemaDef.FdSetMisc1)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc1)]
        public string SetMisc1 { get; set; }

        /// <summary>
        /// Gets or sets the SetMisc2.
        /// </summary>
        [Column(SchemaDef.FdSetMisc2)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc2)]
        public string SetMisc2 { get; set; }

        /// <summary>
        /// Gets or sets the SetMisc3.
        /// </summary>
        [Column(SchemaDef.FdSetMisc3)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc3)]
        public string SetMisc3 { get; set; }

        /// <summary>
        /// Gets or sets the SetMisc4.
        /// </summary>
        [Column(SchemaDef.FdSetMisc4)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc4)]
        public string SetMisc4 { get; set; }

        /// <summary>
        /// Gets or sets the DirectoryMisc1.
        /// </summary>
        [Column(SchemaDef.FdDirectoryMisc1)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc1)]
        public string DirectoryMisc1 { get; set; }

        /// <summary>
        /// Gets or sets the DirectoryMisc2.
        /// </summary>
        [Column(SchemaDef.FdDirectoryMisc2)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc2)]
        public string DirectoryMisc2 { get; set; }

        /// <summary>
        /// Gets or sets the DirectoryMisc3.
        /// </summary>
        [Column(SchemaDef.FdDirectoryMisc3)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc3)]
        public string DirectoryMisc3 { get; set; }

        /// <summary>
        /// Gets or sets the DirectoryMisc4.
        /// </summary>
        [Column(SchemaDef.FdDirectoryMisc4)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc4)]
        public string DirectoryMisc4 { get; set; }

        /// <summary>
        /// Gets or sets the DirectoryMisc5.
        /// </summary>
        [Column(SchemaDef.FdDirectoryMisc5)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc5)]
        public string DirectoryMisc5 { get; set; }

        /// <summary>
        /// Gets or sets the InstallDate.
        /// </summary>
        [Column(SchemaDef.FdInstallDate)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdInstallDate)]
        public DateTime? InstallDate { get; set; }

        /// <summary>
        /// Gets or sets the SwitchGUID.
        /// </summary>
        [Column(SchemaDef.FdSwitchGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        public Guid? SwitchGUID { get; set; }

        /// <summary>
        /// Gets or sets the DirectoryLineGUID.
        /// </summary>
        [Column(SchemaDef.FdDirectoryLineGUID)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryLineGUID)]
        public Guid DirectoryLineGUID { get; set; }

        /// <summary>
        /// Gets or sets the IsMultiLineHuntMember.
        /// </summary>
        [Column(SchemaDef.FdIsMultiLineHuntMember)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsMultiLineHuntMember)]
        public string IsMultiLineHuntMember { get; set; }

        /// <summary>
        /// Gets or sets the IsMultiLineHuntPrimary.
        /// </summary>
        [Column(SchemaDef.FdIsMultiLineHuntPrimary)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsMultiLineHuntPrimary)]
        public string IsMultiLineHuntPrimary { get; set; }

        /// <summary>
        /// Gets or sets the IsSpeedDialGroup.
        /// </summary>
        [Column(SchemaDef.FdIsSpeedDialGroup)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsSpeedDialGroup)]
        public string IsSpeedDialGroup { get; set; }

        /// <summary>
        /// Gets or sets the Official.
        /// </summary>
        [Column(SchemaDef.FdOfficial)]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOfficial)]
        public string Official { get; set; }

        /// <summary>
        /// Copies this instance.
        /// </summary>
        /// <returns>The <see cref="DTOBasic"/>.</returns>
        public DTOBasic Copy()
        {
            // This is a shallow copy. Every property is either a value type (Guid, byte, int?,
            // DateTime?, Guid?) or an immutable string, so setting a property on the copy never
            // changes the original. The copy keeps the same GUID and DirectoryLineGUID. If a
            // property of a mutable reference type is added later, both objects will share that
            // instance.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
