/*
 * Describes one row of the SetManagementList table or view as a plain object whose properties
 * NPoco fills from the columns of the same names. Each property carries two column attributes with
 * the same column name, one for the project's own reflection helpers and one for NPoco, so both
 * mappings see the same shape. The class holds no logic besides Copy, which returns an independent
 * duplicate of a row. The Query class declared alongside it binds the shared CommonQuery type to
 * this DTO, so its queries work with rows of this shape.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
//===================================================================
namespace Unique.DTO.View.SetManagementList
{
    /// <summary>
    /// Serializable requires every field type to be serializable, and all current properties are
    /// string, Guid, DateTime, byte or int, with or without Nullable, so they all qualify. Under
    /// NPoco's ExplicitColumns rule only properties that carry an NPoco.Column attribute are
    /// mapped, so NPoco skips a new property that lacks one.
    /// </summary>
    [Serializable]
    [TableOrView("SetManagementList")]
    [NPoco.TableName("SetManagementList")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
        #region IDTO Members

        /// <summary>
        /// GUID and SiteGUID are plain Guid rather than Guid?, so they always hold a value, and a
        /// new instance that is not filled from a row keeps the type's default.
        /// </summary>
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Column("SiteGUID")]
        [NPoco.Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }

        [Column("Site")]
        [NPoco.Column("Site")]
        public string Site { get; set; }

        [Column("Building")]
        [NPoco.Column("Building")]
        public string Building { get; set; }

        /// <summary>
        /// Property names drop the column's underscores, so Directory_Building_Name maps to
        /// DirectoryBuildingName, and the attribute rather than the property name decides which
        /// column is read.
        /// </summary>
        [Column("Directory_Building_Name")]
        [NPoco.Column("Directory_Building_Name")]
        public string DirectoryBuildingName { get; set; }
        /// <summary>
        /// Primary_Number and Number come straight after the building fields here, unlike in
        /// SchemaDef, but NPoco matches each column by name, so property order does not change the
        /// mapping.
        /// </summary>
        [Column("Primary_Number")]
        [NPoco.Column("Primary_Number")]
        public string PrimaryNumber { get; set; }

        [Column("Number")]
        [NPoco.Column("Number")]
        public string Number { get; set; }

        /// <summary>
        /// BuildingGUID, like the other identifier columns typed Guid? below, reads a NULL column
        /// value as null instead of forcing a Guid value.
        /// </summary>
        [Column("BuildingGUID")]
        [NPoco.Column("BuildingGUID")]
        public System.Guid? BuildingGUID { get; set; }

        [Column("Floor")]
        [NPoco.Column("Floor")]
        public string Floor { get; set; }

        [Column("Room")]
        [NPoco.Column("Room")]
        public string Room { get; set; }

        [Column("Jack")]
        [NPoco.Column("Jack")]
        public string Jack { get; set; }

        [Column("Connectivity_Misc_1")]
        [NPoco.Column("Connectivity_Misc_1")]
        public string ConnectivityMisc1 { get; set; }

        [Column("Connectivity_Misc_2")]
        [NPoco.Column("Connectivity_Misc_2")]
        public string ConnectivityMisc2 { get; set; }

        [Column("Connectivity_Misc_3")]
        [NPoco.Column("Connectivity_Misc_3")]
        public string ConnectivityMisc3 { get; set; }

        /// <summary>
        /// The column is spelled Alternate_location with a lower-case l, and the property copies
        /// that spelling as Alternatelocation, so both attributes have to keep the same text.
        /// </summary>
        [Column("Alternate_location")]
        [NPoco.Column("Alternate_location")]
        public string Alternatelocation { get; set; }

        [Column("Organization")]
        [NPoco.Column("Organization")]
        public string Organization { get; set; }

        [Column("Organization_Path")]
        [NPoco.Column("Organization_Path")]
        public string OrganizationPath { get; set; }

        [Column("OrganizationGUID")]
        [NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }

        [Column("Subscriber")]
        [NPoco.Column("Subscriber")]
        public string Subscriber { get; set; }

        [Column("Job_Description")]
        [NPoco.Column("Job_Description")]
        public string JobDescription { get; set; }

        [Column("LineClassCodeGUID")]
        [NPoco.Column("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID { get; set; }

        /// <summary>
        /// The text columns Class_Of_Service, Class_Of_Service_Name, Class_Of_Restriction and
        /// Class_Of_Restriction_Name are read alongside the GUID columns that follow, so one row
        /// carries both forms.
        /// </summary>
        [Column("Class_Of_Service")]
        [NPoco.Column("Class_Of_Service")]
        public string ClassOfService { get; set; }
        [Column("Class_Of_Service_Name")]
        [NPoco.Column("Class_Of_Service_Name")]
        public string ClassOfServiceName { get; set; }

        [Column("Class_Of_Restriction")]
        [NPoco.Column("Class_Of_Restriction")]
        public string ClassOfRestriction { get; set; }

        [Column("Class_Of_Restriction_Name")]
        [NPoco.Column("Class_Of_Restriction_Name")]
        public string ClassOfRestrictionName { get; set; }

        [Column("SwitchClassOfServiceGUID")]
        [NPoco.Column("SwitchClassOfServiceGUID")]
        public System.Guid? SwitchClassOfServiceGUID { get; set; }

        [Column("SwitchClassOfRestrictionGUID")]
        [NPoco.Column("SwitchClassOfRestrictionGUID")]
        public System.Guid? SwitchClassOfRestrictionGUID { get; set; }

        [Column("COSNameGUID")]
        [NPoco.Column("COSNameGUID")]
        public System.Guid? COSNameGUID { get; set; }

        [Column("CORNameGUID")]
        [NPoco.Column("CORNameGUID")]
        public System.Guid? CORNameGUID { get; set; }

        [Column("Trouble_Restoration_Priority")]
        [NPoco.Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }

        [Column("Office_Symbol")]
        [NPoco.Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }

        [Column("Port_Number")]
        [NPoco.Column("Port_Number")]
        public string PortNumber { get; set; }

        /// <summary>
        /// ButtonNumber is a non-nullable byte, so it holds 0 to 255 and is 0 on a new instance,
        /// while Manufacturer and DeviceType below are byte? and can be null.
        /// </summary>
        [Column("Button_Number")]
        [NPoco.Column("Button_Number")]
        public byte ButtonNumber { get; set; }

        [Column("Set_Device")]
        [NPoco.Column("Set_Device")]
        public string SetDevice { get; set; }

        [Column("SwitchGUID")]
        [NPoco.Column("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }

        [Column("Switch")]
        [NPoco.Column("Switch")]
        public string Switch { get; set; }

        [Column("Manufacturer")]
        [NPoco.Column("Manufacturer")]
        public byte? Manufacturer { get; set; }

        [Column("Device_Type")]
        [NPoco.Column("Device_Type")]
        public byte? DeviceType { get; set; }

        /// <summary>
        /// SwitchType is the only int? property, and the other small numeric columns use byte or
        /// byte?.
        /// </summary>
        [Column("SwitchType")]
        [NPoco.Column("SwitchType")]
        public int? SwitchType { get; set; }

        /// <summary>
        /// InstallDate is DateTime?, so an absent install date stays null instead of becoming a
        /// default DateTime.
        /// </summary>
        [Column("Install_Date")]
        [NPoco.Column("Install_Date")]
        public DateTime? InstallDate { get; set; }

        /// <summary>
        /// Publishing is a non-nullable byte like ButtonNumber, so it always carries a number.
        /// </summary>
        [Column("Publishing")]
        [NPoco.Column("Publishing")]
        public byte Publishing { get; set; }

        /// <summary>
        /// The three Is columns are typed as string rather than bool, so the text the view returns
        /// is kept as it is and not converted to true or false.
        /// </summary>
        [Column("IsMultiLineHuntMember")]
        [NPoco.Column("IsMultiLineHuntMember")]
        public string IsMultiLineHuntMember { get; set; }

        [Column("IsMultiLineHuntPrimary")]
        [NPoco.Column("IsMultiLineHuntPrimary")]
        public string IsMultiLineHuntPrimary { get; set; }

        [Column("IsSpeedDialGroup")]
        [NPoco.Column("IsSpeedDialGroup")]
        public string IsSpeedDialGroup { get; set; }

        [Column("SubscriberGUID")]
        [NPoco.Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID { get; set; }

        [Column("SubscriberTCOGUID")]
        [NPoco.Column("SubscriberTCOGUID")]
        public System.Guid? SubscriberTCOGUID { get; set; }

        /// <summary>
        /// TCOGuidResolved is a separate Guid? column next to SubscriberTCOGUID, and nothing in
        /// this class derives one from the other.
        /// </summary>
        [Column("TCOGuidResolved")]
        [NPoco.Column("TCOGuidResolved")]
        public System.Guid? TCOGuidResolved { get; set; }

        /// <summary>
        /// The columns from Telephone_Control_Officer_Group through Account_Type belong to this
        /// list and have no constant in the SetManagement SchemaDef.
        /// </summary>
        [Column("Telephone_Control_Officer_Group")]
        [NPoco.Column("Telephone_Control_Officer_Group")]
        public string TelephoneControlOfficerGroup { get; set; }

        [Column("Account_Number")]
        [NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }

        [Column("AccountGUID")]
        [NPoco.Column("AccountGUID")]
        public System.Guid? AccountGUID { get; set; }
        [Column("ChargeType")]
        [NPoco.Column("ChargeType")]
        public string ChargeType { get; set; }

        [Column("Billing_Start_Date")]
        [NPoco.Column("Billing_Start_Date")]
        public DateTime? BillingStartDate { get; set; }

        [Column("Account_Type")]
        [NPoco.Column("Account_Type")]
        public byte? AccountType { get; set; }

        /// <summary>
        /// Twenty Set_Misc columns follow, numbered 1 to 20 with no gaps, and each is held as a
        /// string.
        /// </summary>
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

        /// <summary>
        /// ResourceManagerGUID is nullable like the other identifier columns, while Personnel
        /// beside it is text.
        /// </summary>
        [Column("ResourceManagerGUID")]
        [NPoco.Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID { get; set; }

        [Column("Personnel")]
        [NPoco.Column("Personnel")]
        public string Personnel { get; set; }

        /// <summary>
        /// Ten Directory_Misc columns follow, numbered 1 to 10, and all are strings.
        /// </summary>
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

        /// <summary>
        /// The four Emergency_Location columns are strings, so each keeps exactly the text the view
        /// returns.
        /// </summary>
        [Column("Emergency_Location_Extension")]
        [NPoco.Column("Emergency_Location_Extension")]
        public string EmergencyLocationExtension { get; set; }

        [Column("Emergency_Location_Building")]
        [NPoco.Column("Emergency_Location_Building")]
        public string EmergencyLocationBuilding { get; set; }

        [Column("Emergency_Location_Floor")]
        [NPoco.Column("Emergency_Location_Floor")]
        public string EmergencyLocationFloor { get; set; }

        [Column("Emergency_Location_Room")]
        [NPoco.Column("Emergency_Location_Room")]
        public string EmergencyLocationRoom { get; set; }

        #endregion IDTO Members

        #region Public Method

        /// <summary>
        /// MemberwiseClone makes a shallow copy without running a constructor. Every property is
        /// either a string, which cannot be changed in place, or a value type, so the copy shares
        /// nothing that one instance could alter under the other. A later property of a mutable
        /// reference type would be shared by both instances.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion Public Method
    } // End of DTOBasic
} // End of namespace Unique.DTO.View.SetManagementList
