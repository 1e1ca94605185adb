/*
 * Maps one row of the SetManagement view onto DTOBasic, whose properties are bound to columns
 * through paired Column attributes, and binds Query to it through CommonQuery. Each property type
 * follows the column notes in its region. Value-type columns that allow null use Guid?, byte?,
 * int? or DateTime?, while required ones use plain Guid or byte. Text columns are strings whatever
 * their length or nullability. Copy returns a shallow duplicate for callers that must change a row
 * without altering the one they received.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.SetManagement
{
    /// <summary>
    /// Serializable allows formatters that honour the attribute to write whole instances. Every
    /// property here is a string, Guid, byte, int or DateTime, or a nullable form of one, and all
    /// of these are serializable. ExplicitColumns limits NPoco's mapping to properties that carry
    /// its Column attribute.
    /// </summary>
    [Serializable]

    [Unique.Utilities.DTO.Reflection.TableOrView("SetManagement")]
    [Unique.Lib.NPoco.TableName("SetManagement")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, Unique.CoreBase.DTO.GUIDField
    {

        #region Table property "GUID" -guid- AllowNull = False
        /// <summary>
        /// GUID is required and held as a plain System.Guid. Unlike BuildingGUID and the other
        /// optional keys below, it cannot hold null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Column("GUID")]
        public System.Guid GUID { get; set; }

        #endregion

        #region Table property "SiteGUID" -guid- AllowNull = False

        /// <summary>
        /// SiteGUID is also required. It is the only other non-nullable Guid property in this
        /// class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Column("SiteGUID")]
        public System.Guid SiteGUID { get; set; }


        #endregion

        #region Table property "Site" -nvarchar(501)- AllowNull = False

        /// <summary>
        /// Site is nvarchar(501), wider than the 255-character text columns. The string property
        /// does not enforce either length, which is limited only by the database.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        [Column("Site")]
        public string Site { get; set; }


        #endregion

        #region Table property "Building" -nvarchar(255)- AllowNull = False

        /// <summary>
        /// Building is marked AllowNull = False, yet as a string it can still be null in memory.
        /// The type does not keep that rule.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Building")]
        [Column("Building")]
        public string Building { get; set; }


        #endregion

        #region Table property "Directory_Building_Name" -nvarchar(255)- AllowNull = True

        /// <summary>
        /// Directory_Building_Name is an optional text column kept beside the required Building
        /// column. The two are separate columns, and neither is filled from the other here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Directory_Building_Name")]
        [Column("Directory_Building_Name")]
        public string DirectoryBuildingName { get; set; }


        #endregion

        #region Table property "BuildingGUID" -guid- AllowNull = True

        /// <summary>
        /// BuildingGUID allows null, so it is Guid?. A row whose column is NULL loads with HasValue
        /// false rather than with a default Guid.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID { get; set; }


        #endregion

        #region Table property "Floor" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Floor")]
        [Column("Floor")]
        public string Floor { get; set; }


        #endregion

        #region Table property "Room" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Room")]
        [Column("Room")]
        public string Room { get; set; }


        #endregion

        #region Table property "Jack" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Jack")]
        [Column("Jack")]
        public string Jack { get; set; }


        #endregion

        #region Table property "Connectivity_Misc_1" -nvarchar(255)- AllowNull = True

        /// <summary>
        /// The three Connectivity_Misc columns are numbered slots. Each property drops the
        /// underscores but keeps the number, so Connectivity_Misc_1 becomes ConnectivityMisc1.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_1")]
        [Column("Connectivity_Misc_1")]
        public string ConnectivityMisc1 { get; set; }


        #endregion

        #region Table property "Connectivity_Misc_2" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_2")]
        [Column("Connectivity_Misc_2")]
        public string ConnectivityMisc2 { get; set; }


        #endregion

        #region Table property "Connectivity_Misc_3" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_3")]
        [Column("Connectivity_Misc_3")]
        public string ConnectivityMisc3 { get; set; }


        #endregion

        #region Table property "Alternate_Location" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Alternate_Location")]
        [Column("Alternate_Location")]
        public string AlternateLocation { get; set; }


        #endregion

        #region Table property "Organization" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Organization")]
        [Column("Organization")]
        public string Organization { get; set; }


        #endregion

        #region Table property "Organization_Path" -nvarchar(501)- AllowNull = True

        /// <summary>
        /// Organization_Path is nvarchar(501), the same width as Site. The property places no limit
        /// on length.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Organization_Path")]
        [Column("Organization_Path")]
        public string OrganizationPath { get; set; }


        #endregion

        #region Table property "OrganizationGUID" -guid- AllowNull = True

        /// <summary>
        /// OrganizationGUID is an optional key held as Guid?, so null marks a row with no value in
        /// that column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }


        #endregion

        #region Table property "Subscriber" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Subscriber")]
        [Column("Subscriber")]
        public string Subscriber { get; set; }


        #endregion

        #region Table property "Job_Description" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Job_Description")]
        [Column("Job_Description")]
        public string JobDescription { get; set; }


        #endregion

        #region Table property "Primary_Number" -nvarchar(255)- AllowNull = True

        /// <summary>
        /// Primary_Number and Number are text columns, so the value is kept exactly as stored,
        /// including leading zeros or punctuation, with no numeric parsing.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Primary_Number")]
        [Column("Primary_Number")]
        public string PrimaryNumber { get; set; }


        #endregion

        #region Table property "Number" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Number")]
        [Column("Number")]
        public string Number { get; set; }


        #endregion

        #region Table property "LineClassCodeGUID" -guid- AllowNull = True

        /// <summary>
        /// LineClassCodeGUID and the four Guid? columns after it are all nullable. Each one must be
        /// checked with HasValue before its Value is read, or an InvalidOperationException is
        /// thrown.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("LineClassCodeGUID")]
        [Column("LineClassCodeGUID")]
        public System.Guid? LineClassCodeGUID { get; set; }


        #endregion

        #region Table property "SwitchClassOfServiceGUID" -guid- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("SwitchClassOfServiceGUID")]
        [Column("SwitchClassOfServiceGUID")]
        public System.Guid? SwitchClassOfServiceGUID { get; set; }


        #endregion

        #region Table property "COSNameGUID" -guid- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("COSNameGUID")]
        [Column("COSNameGUID")]
        public System.Guid? COSNameGUID { get; set; }


        #endregion

        #region Table property "SwitchClassOfRestrictionGUID" -guid- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("SwitchClassOfRestrictionGUID")]
        [Column("SwitchClassOfRestrictionGUID")]
        public System.Guid? SwitchClassOfRestrictionGUID { get; set; }


        #endregion

        #region Table property "CORNameGUID" -guid- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("CORNameGUID")]
        [Column("CORNameGUID")]
        public System.Guid? CORNameGUID { get; set; }


        #endregion

        #region Table property "Office_Symbol" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Office_Symbol")]
        [Column("Office_Symbol")]
        public string OfficeSymbol { get; set; }


        #endregion

        #region Table property "Port_Number" -nvarchar(255)- AllowNull = True

        /// <summary>
        /// Port_Number is text, whereas Button_Number just below is a tinyint. The two are not
        /// interchangeable without conversion.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Port_Number")]
        [Column("Port_Number")]
        public string PortNumber { get; set; }


        #endregion

        #region Table property "Button_Number" -tinyint- AllowNull = False

        /// <summary>
        /// Button_Number is required and held as a byte, so it ranges from 0 to 255. It is the only
        /// numeric column here without a nullable type apart from Publishing.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        [Column("Button_Number")]
        public byte ButtonNumber { get; set; }


        #endregion

        #region Table property "Set_Device" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Device")]
        [Column("Set_Device")]
        public string SetDevice { get; set; }


        #endregion

        #region Table property "SwitchGUID" -guid- AllowNull = True

        /// <summary>
        /// SwitchGUID allows null here. The Switch text column that follows is a separate
        /// nvarchar(257) value, and this DTO does not keep the two in step.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }


        #endregion

        #region Table property "Switch" -nvarchar(257)- AllowNull = True

        /// <summary>
        /// Switch is nvarchar(257). As with the other text columns, the width is checked only by
        /// the database.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Switch")]
        [Column("Switch")]
        public string Switch { get; set; }


        #endregion

        #region Table property "Manufacturer" -tinyint- AllowNull = True

        /// <summary>
        /// Manufacturer is a nullable tinyint held as byte?. When present, its value ranges from 0
        /// to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Manufacturer")]
        [Column("Manufacturer")]
        public byte? Manufacturer { get; set; }


        #endregion

        #region Table property "Device_Type" -tinyint- AllowNull = True

        /// <summary>
        /// Device_Type follows the same nullable tinyint mapping as Manufacturer.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Device_Type")]
        [Column("Device_Type")]
        public byte? DeviceType { get; set; }


        #endregion

        #region Table property "SwitchType" -int- AllowNull = True

        /// <summary>
        /// SwitchType is an int column that allows null, so it is int? rather than a byte like the
        /// tinyint columns around it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchType")]
        [Column("SwitchType")]
        public int? SwitchType { get; set; }


        #endregion

        #region Table property "Install_Date" -smalldatetime- AllowNull = True

        /// <summary>
        /// Install_Date is smalldatetime, which stores time only to the minute. Values read from it
        /// carry zero seconds, and null marks an empty column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        [Column("Install_Date")]
        public DateTime? InstallDate { get; set; }


        #endregion

        #region Table property "Publishing" -bit- AllowNull = False

        [Unique.Utilities.DTO.Reflection.Column("Publishing")]
        [Column("Publishing")]
        public byte Publishing { get; set; }


        #endregion

        #region Table property "SubscriberGUID" -guid- AllowNull = True

        /// <summary>
        /// SubscriberGUID and SubscriberTCOGUID are optional keys held as Guid?. Both can be null
        /// independently of the Subscriber text column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID { get; set; }


        #endregion

        #region Table property "SubscriberTCOGUID" -guid- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("SubscriberTCOGUID")]
        [Column("SubscriberTCOGUID")]
        public System.Guid? SubscriberTCOGUID { get; set; }


        #endregion

        #region Table property "Trouble_Restoration_Priority" -nvarchar(255)- AllowNull = True

        /// <summary>
        /// Trouble_Restoration_Priority is held as text, so any ordering or comparison on it is
        /// string-based.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Trouble_Restoration_Priority")]
        [Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority { get; set; }


        #endregion

        #region Table property "Set_Misc_1" -varchar(255)- AllowNull = True

        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are varchar(255), not nvarchar like the other text
        /// columns. That difference exists only in the database; here they are ordinary .NET
        /// strings.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_1")]
        [Column("Set_Misc_1")]
        public string SetMisc1 { get; set; }


        #endregion

        #region Table property "Set_Misc_2" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_2")]
        [Column("Set_Misc_2")]
        public string SetMisc2 { get; set; }


        #endregion

        #region Table property "Set_Misc_3" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_3")]
        [Column("Set_Misc_3")]
        public string SetMisc3 { get; set; }


        #endregion

        #region Table property "Set_Misc_4" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_4")]
        [Column("Set_Misc_4")]
        public string SetMisc4 { get; set; }


        #endregion

        #region Table property "Set_Misc_5" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_5")]
        [Column("Set_Misc_5")]
        public string SetMisc5 { get; set; }


        #endregion

        #region Table property "Set_Misc_6" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_6")]
        [Column("Set_Misc_6")]
        public string SetMisc6 { get; set; }


        #endregion

        #region Table property "Set_Misc_7" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_7")]
        [Column("Set_Misc_7")]
        public string SetMisc7 { get; set; }


        #endregion

        #region Table property "Set_Misc_8" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_8")]
        [Column("Set_Misc_8")]
        public string SetMisc8 { get; set; }


        #endregion

        #region Table property "Set_Misc_9" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_9")]
        [Column("Set_Misc_9")]
        public string SetMisc9 { get; set; }


        #endregion

        #region Table property "Set_Misc_10" -varchar(255)- AllowNull = True

        /// <summary>
        /// Set_Misc_10 maps to SetMisc10. Because the suffix keeps no leading zero, an alphabetic
        /// listing places SetMisc10 before SetMisc2.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_10")]
        [Column("Set_Misc_10")]
        public string SetMisc10 { get; set; }


        #endregion

        #region Table property "Set_Misc_11" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_11")]
        [Column("Set_Misc_11")]
        public string SetMisc11 { get; set; }


        #endregion

        #region Table property "Set_Misc_12" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_12")]
        [Column("Set_Misc_12")]
        public string SetMisc12 { get; set; }


        #endregion

        #region Table property "Set_Misc_13" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_13")]
        [Column("Set_Misc_13")]
        public string SetMisc13 { get; set; }


        #endregion

        #region Table property "Set_Misc_14" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_14")]
        [Column("Set_Misc_14")]
        public string SetMisc14 { get; set; }


        #endregion

        #region Table property "Set_Misc_15" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_15")]
        [Column("Set_Misc_15")]
        public string SetMisc15 { get; set; }


        #endregion

        #region Table property "Set_Misc_16" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_16")]
        [Column("Set_Misc_16")]
        public string SetMisc16 { get; set; }


        #endregion

        #region Table property "Set_Misc_17" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_17")]
        [Column("Set_Misc_17")]
        public string SetMisc17 { get; set; }


        #endregion

        #region Table property "Set_Misc_18" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_18")]
        [Column("Set_Misc_18")]
        public string SetMisc18 { get; set; }


        #endregion

        #region Table property "Set_Misc_19" -varchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_19")]
        [Column("Set_Misc_19")]
        public string SetMisc19 { get; set; }


        #endregion

        #region Table property "Set_Misc_20" -varchar(255)- AllowNull = True

        /// <summary>
        /// Set_Misc_20 is the last of the twenty numbered varchar slots. Each slot has its own
        /// property; there is no collection of them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Set_Misc_20")]
        [Column("Set_Misc_20")]
        public string SetMisc20 { get; set; }


        #endregion

        #region Table property "TCOGuidResolved" -guid- AllowNull = True

        /// <summary>
        /// TCOGuidResolved spells Guid in mixed case, unlike the GUID columns elsewhere. The
        /// attribute text copies that casing and should be kept as written so it matches the mapped
        /// column name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TCOGuidResolved")]
        [Column("TCOGuidResolved")]
        public System.Guid? TCOGuidResolved { get; set; }


        #endregion

        #region Table property "ResourceManagerGUID" -guid- AllowNull = True

        /// <summary>
        /// ResourceManagerGUID is another nullable Guid? key. It loads with HasValue false when the
        /// column is NULL.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ResourceManagerGUID")]
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID { get; set; }


        #endregion

        #region Table property "Personnel" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Personnel")]
        [Column("Personnel")]
        public string Personnel { get; set; }


        #endregion

        #region Table property "Directory_Misc_1" -nvarchar(255)- AllowNull = True

        /// <summary>
        /// Directory_Misc_1 through Directory_Misc_10 are nvarchar(255) slots, unlike the varchar
        /// Set_Misc slots. They map the same way, with the underscores dropped and the number kept.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_1")]
        [Column("Directory_Misc_1")]
        public string DirectoryMisc1 { get; set; }


        #endregion

        #region Table property "Directory_Misc_2" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_2")]
        [Column("Directory_Misc_2")]
        public string DirectoryMisc2 { get; set; }


        #endregion

        #region Table property "Directory_Misc_3" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_3")]
        [Column("Directory_Misc_3")]
        public string DirectoryMisc3 { get; set; }


        #endregion

        #region Table property "Directory_Misc_4" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_4")]
        [Column("Directory_Misc_4")]
        public string DirectoryMisc4 { get; set; }


        #endregion

        #region Table property "Directory_Misc_5" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_5")]
        [Column("Directory_Misc_5")]
        public string DirectoryMisc5 { get; set; }


        #endregion

        #region Table property "Directory_Misc_6" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_6")]
        [Column("Directory_Misc_6")]
        public string DirectoryMisc6 { get; set; }


        #endregion

        #region Table property "Directory_Misc_7" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_7")]
        [Column("Directory_Misc_7")]
        public string DirectoryMisc7 { get; set; }


        #endregion

        #region Table property "Directory_Misc_8" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_8")]
        [Column("Directory_Misc_8")]
        public string DirectoryMisc8 { get; set; }


        #endregion

        #region Table property "Directory_Misc_9" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_9")]
        [Column("Directory_Misc_9")]
        public string DirectoryMisc9 { get; set; }


        #endregion

        #region Table property "Directory_Misc_10" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Directory_Misc_10")]
        [Column("Directory_Misc_10")]
        public string DirectoryMisc10 { get; set; }


        #endregion

        #region Table property "Emergency_Location_Extension" -nvarchar(255)- AllowNull = True

        /// <summary>
        /// The four Emergency_Location columns are separate optional text values. None of them is
        /// derived from Building, Floor or Room in this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Emergency_Location_Extension")]
        [Column("Emergency_Location_Extension")]
        public string EmergencyLocationExtension { get; set; }


        #endregion

        #region Table property "Emergency_Location_Building" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Emergency_Location_Building")]
        [Column("Emergency_Location_Building")]
        public string EmergencyLocationBuilding { get; set; }


        #endregion

        #region Table property "Emergency_Location_Floor" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Emergency_Location_Floor")]
        [Column("Emergency_Location_Floor")]
        public string EmergencyLocationFloor { get; set; }


        #endregion

        #region Table property "Emergency_Location_Room" -nvarchar(255)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("Emergency_Location_Room")]
        [Column("Emergency_Location_Room")]
        public string EmergencyLocationRoom { get; set; }


        #endregion

        #region Table property "IsMultiLineHuntMember" -nvarchar(30)- AllowNull = True

        /// <summary>
        /// Despite the Is prefix, this column and the two after it are nvarchar(30) text, not bits.
        /// The DTO holds whatever text the view returns, so tests on them must compare strings
        /// rather than booleans.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("IsMultiLineHuntMember")]
        [Column("IsMultiLineHuntMember")]
        public string IsMultiLineHuntMember { get; set; }


        #endregion

        #region Table property "IsMultiLineHuntPrimary" -nvarchar(30)- AllowNull = True

        [Unique.Utilities.DTO.Reflection.Column("IsMultiLineHuntPrimary")]
        [Column("IsMultiLineHuntPrimary")]
        public string IsMultiLineHuntPrimary { get; set; }


        #endregion

        #region Table property "IsSpeedDialGroup" -nvarchar(30)- AllowNull = True

        /// <summary>
        /// IsSpeedDialGroup is another nvarchar(30) text column, mapped exactly like the two before
        /// it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("IsSpeedDialGroup")]
        [Column("IsSpeedDialGroup")]
        public string IsSpeedDialGroup { get; set; }


        #endregion


        #region IDTOBase Members

        /// <summary>
        /// A shallow copy made with MemberwiseClone. The Guid, byte, int and DateTime values and
        /// their nullable forms are duplicated, while the many string properties share references
        /// with the original. Since strings are immutable, reassigning a string on the copy leaves
        /// the source row unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    /// <summary>
    /// Query for the SetManagement view
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}
