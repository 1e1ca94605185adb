using System;

using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CircuitByLocation
{
    [Serializable]
    [TableOrView("CircuitByLocation")]
    [Lib.NPoco.TableName("CircuitByLocation")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region properties
        /// <summary>
        /// GUID
        /// DataType=GUID
        /// Unique ID column
        /// Unique ID column for this entity"
        /// </summary>
        [Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID
        { get; set; }

        /// <summary>
        /// CircuitType
        /// DataType=nvarchar(500)
        /// De-normalized Circuit Type Name.Contained in the View.
        /// De-normalized Circuit Type Name.Contained in the View."
        /// </summary>
        [Column("Circuit_Type")]
        [Lib.NPoco.Column("Circuit_Type")]
        public string CircuitType
        { get; set; }

        /// <summary>
        /// Site
        /// DataType=nvarchar(500)
        /// De-normalized Site Name.Contained in the View.
        /// De-normalized Site Name.Contained in the View."
        /// </summary>
        [Column("Site")]
        [Lib.NPoco.Column("Site")]
        public string Site
        { get; set; }

        /// <summary>
        /// OrganizationName
        /// DataType=nvarchar(500)
        /// De-normalized Organization Name.Contained in the View.
        /// De-normalized Organization Name.Contained in the View."
        /// </summary>
        [Column("Organization_Name")]
        [Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName
        { get; set; }

        /// <summary>
        /// BuildingName
        /// DataType=nvarchar(500)
        /// De-normalized Building Name.Contained in the View.
        /// De-normalized Building Name.Contained in the View."
        /// </summary>
        [Column("Building_Name")]
        [Lib.NPoco.Column("Building_Name")]
        public string BuildingName
        { get; set; }

        /// <summary>
        /// DirectoryBuildingName
        /// DataType=nvarchar(500)
        /// De-normalized Building Directory Name.Contained in the View.
        /// De-normalized Building Directory Name.Contained in the View."
        /// </summary>
        [Column("Directory_Building_Name")]
        [Lib.NPoco.Column("Directory_Building_Name")]
        public string DirectoryBuildingName
        { get; set; }

        /// <summary>
        /// Floor
        /// DataType=nvarchar(500)
        /// De-normalized Building Floor.Contained in the View.
        /// De-normalized Building Floor.Contained in the View."
        /// </summary>
        [Column("Floor")]
        [Lib.NPoco.Column("Floor")]
        public string Floor
        { get; set; }

        /// <summary>
        /// Room
        /// DataType=nvarchar(500)
        /// De-normalized Building Room.Contained in the View.
        /// De-normalized Building Room.Contained in the View."
        /// </summary>
        [Column("Room")]
        [Lib.NPoco.Column("Room")]
        public string Room
        { get; set; }

        /// <summary>
        /// Jack
        /// DataType=nvarchar(500)
        /// De-normalized Connectivity Point Name.Contained in the View.
        /// De-normalized Connectivity Point Name.Contained in the View."
        /// </summary>
        [Column("Jack")]
        [Lib.NPoco.Column("Jack")]
        public string Jack
        { get; set; }

        /// <summary>
        /// ConnectivityMisc1
        /// DataType=nvarchar(500)
        /// De-normalized Connectivity Point Miscellaneous 1.Contained in the View.
        /// De-normalized Connectivity Point Miscellaneous 1.Contained in the View."
        /// </summary>
        [Column("Connectivity_Misc_1")]
        [Lib.NPoco.Column("Connectivity_Misc_1")]
        public string ConnectivityMisc1
        { get; set; }

        /// <summary>
        /// ConnectivityMisc2
        /// DataType=nvarchar(500)
        /// De-normalized Connectivity Point Miscellaneous 2.Contained in the View.
        /// De-normalized Connectivity Point Miscellaneous 2.Contained in the View."
        /// </summary>
        [Column("Connectivity_Misc_2")]
        [Lib.NPoco.Column("Connectivity_Misc_2")]
        public string ConnectivityMisc2
        { get; set; }

        /// <summary>
        /// ConnectivityMisc3
        /// DataType=nvarchar(500)
        /// De-normalized Connectivity Point Miscellaneous 3.Contained in the View.
        /// De-normalized Connectivity Point Miscellaneous 3.Contained in the View."
        /// </summary>
        [Column("Connectivity_Misc_3")]
        [Lib.NPoco.Column("Connectivity_Misc_3")]
        public string ConnectivityMisc3
        { get; set; }

        /// <summary>
        /// CircuitName
        /// DataType=nvarchar(500)
        /// The name of the Circuit.Element for basic identification.
        /// The name of the Circuit.Element for basic identification."
        /// </summary>
        [Column("Circuit_Name")]
        [Lib.NPoco.Column("Circuit_Name")]
        public string CircuitName
        { get; set; }

        /// <summary>
        /// CircuitTypeGUID
        /// DataType=GUID
        /// The identifier for Circuit Type.
        /// The Circuit Type is an arbitrary value based on work group classifications."
        /// </summary>
        [Column("CircuitTypeGUID")]
        [Lib.NPoco.Column("CircuitTypeGUID")]
        public Guid CircuitTypeGUID
        { get; set; }

        /// <summary>
        /// SiteGUID
        /// DataType=GUID
        /// Where the physical circuit is to be located.
        /// Where the physical circuit is to be located."
        /// </summary>
        [Column("SiteGUID")]
        [Lib.NPoco.Column("SiteGUID")]
        public Guid SiteGUID
        { get; set; }

        /// <summary>
        /// OrganizationGUID
        /// DataType=GUID (null)
        /// FK to ORGANIZATION.  Only used only when the SubscriberGUID is null, this is the Organization that will be receiving the circuit report and invoce, if different from the Circuit.Account's Organization..
        /// This allows the customer to override the account's organization for a given circuit."
        /// </summary>
        [Column("OrganizationGUID")]
        [Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID
        { get; set; }

        /// <summary>
        /// SubscriberGUID
        /// DataType=GUID (null)
        /// A subscriber for the circuit.   If specified, this overrides the
        /// customer on the circuit's account, as well as the customer Organization.
        /// A subscriber for the circuit.   Only required if the actual
        /// circuit customer should be different from the account, or be optionally
        /// different from the default subscriber."
        /// </summary>
        [Column("SubscriberGUID")]
        [Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID
        { get; set; }

        /// <summary>
        /// TCOGuid
        /// DataType=GUID (null)
        /// The company which creates this circuiit in circuit data.
        /// The company which creates the circuit in circuit data."
        /// </summary>
        [Column("TCOGuid")]
        [Lib.NPoco.Column("TCOGuid")]
        public Guid? TCOGuid
        { get; set; }

        /// <summary>
        /// CircuitDescription
        /// DataType=nvarchar(500) (null)
        /// A description of the circuit.Element.
        /// A description of the circuit.Element."
        /// </summary>
        [Column("Circuit_Description")]
        [Lib.NPoco.Column("Circuit_Description")]
        public string CircuitDescription
        { get; set; }

        /// <summary>
        /// DefaultNeededPaths
        /// DataType=smallint
        /// The number of path designs required for this circuit.
        /// The number of path designs required for this circuit."
        /// </summary>
        [Column("Default_Needed_Paths")]
        [Lib.NPoco.Column("Default_Needed_Paths")]
        public short DefaultNeededPaths
        { get; set; }

        /// <summary>
        /// TroubleRestorationPriority
        /// DataType=nvarchar(500) (null)
        /// This miscellaneous field is typically used to
        /// mark a circuit with its disaster service priority. (0 is the highest
        /// priority, and infinity is the lowest priority).
        /// </summary>
        [Column("Trouble_Restoration_Priority")]
        [Lib.NPoco.Column("Trouble_Restoration_Priority")]
        public string TroubleRestorationPriority
        { get; set; }

        /// <summary>
        /// Bandwidth
        /// DataType=nvarchar(500) (null)
        /// Bandwidth Miscellaneous Field 1. This field should be filled by using the Bandwidth Wizard.
        /// Bandwidth Level 1. Field is filled by Bandwidth Wizard."
        /// </summary>
        [Column("Bandwidth")]
        [Lib.NPoco.Column("Bandwidth")]
        public string Bandwidth
        { get; set; }

        /// <summary>
        /// CircuitMisc1
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 1.Used at the statement direct data element Circuit Miscellaneous Attribute 1.
        /// Circuit.Element Miscellaneous Field 1.Used at the statement direct data element Circuit Miscellaneous Attribute 1."
        /// </summary>
        [Column("Circuit_Misc_1")]
        [Lib.NPoco.Column("Circuit_Misc_1")]
        public string CircuitMisc1
        { get; set; }

        /// <summary>
        /// CircuitMisc2
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 2.Used at the statement direct data element Circuit Miscellaneous Attribute 2.
        /// Circuit.Element Miscellaneous Field 2.Used at the statement direct data element Circuit Miscellaneous Attribute 2."
        /// </summary>
        [Column("Circuit_Misc_2")]
        [Lib.NPoco.Column("Circuit_Misc_2")]
        public string CircuitMisc2
        { get; set; }

        /// <summary>
        /// CircuitMisc3
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 3.Used at the statement direct data element Circuit Miscellaneous Attribute 3.
        /// Circuit.Element Miscellaneous Field 3.Used at the statement direct data element Circuit Miscellaneous Attribute 3."
        /// </summary>
        [Column("Circuit_Misc_3")]
        [Lib.NPoco.Column("Circuit_Misc_3")]
        public string CircuitMisc3
        { get; set; }

        /// <summary>
        /// CircuitMisc4
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 4.Used at the statement direct data element Circuit Miscellaneous Attribute 4.
        /// Circuit.Element Miscellaneous Field 4.Used at the statement direct data element Circuit Miscellaneous Attribute 4."
        /// </summary>
        [Column("Circuit_Misc_4")]
        [Lib.NPoco.Column("Circuit_Misc_4")]
        public string CircuitMisc4
        { get; set; }

        /// <summary>
        /// CircuitMisc5
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 5.Used at the statement direct data element Circuit Miscellaneous Attribute 5.
        /// Circuit.Element Miscellaneous Field 5.Used at the statement direct data element Circuit Miscellaneous Attribute 5."
        /// </summary>
        [Column("Circuit_Misc_5")]
        [Lib.NPoco.Column("Circuit_Misc_5")]
        public string CircuitMisc5
        { get; set; }

        /// <summary>
        /// CircuitMisc6
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 6.Used at the statement direct data element Circuit Miscellaneous Attribute 6.
        /// Circuit.Element Miscellaneous Field 6.Used at the statement direct data element Circuit Miscellaneous Attribute 6."
        /// </summary>
        [Column("Circuit_Misc_6")]
        [Lib.NPoco.Column("Circuit_Misc_6")]
        public string CircuitMisc6
        { get; set; }

        /// <summary>
        /// CircuitMisc7
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 7.Used at the statement direct data element Circuit Miscellaneous Attribute 7.
        /// Circuit.Element Miscellaneous Field 7.Used at the statement direct data element Circuit Miscellaneous Attribute 7."
        /// </summary>
        [Column("Circuit_Misc_7")]
        [Lib.NPoco.Column("Circuit_Misc_7")]
        public string CircuitMisc7
        { get; set; }

        /// <summary>
        /// CircuitMisc8
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 8.Used at the statement direct data element Circuit Miscellaneous Attribute 8.
        /// Circuit.Element Miscellaneous Field 8.Used at the statement direct data element Circuit Miscellaneous Attribute 8."
        /// </summary>
        [Column("Circuit_Misc_8")]
        [Lib.NPoco.Column("Circuit_Misc_8")]
        public string CircuitMisc8
        { get; set; }

        /// <summary>
        /// CircuitMisc9
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 9.Used at the statement direct data element Circuit Miscellaneous Attribute 9.
        /// Circuit.Element Miscellaneous Field 9.Used at the statement direct data element Circuit Miscellaneous Attribute 9."
        /// </summary>
        [Column("Circuit_Misc_9")]
        [Lib.NPoco.Column("Circuit_Misc_9")]
        public string CircuitMisc9
        { get; set; }

        /// <summary>
        /// CircuitMisc10
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 10.Used at the statement direct data element Circuit Miscellaneous Attribute 10.
        /// Circuit.Element Miscellaneous Field 10.Used at the statement direct data element Circuit Miscellaneous Attribute 10."
        /// </summary>
        [Column("Circuit_Misc_10")]
        [Lib.NPoco.Column("Circuit_Misc_10")]
        public string CircuitMisc10
        { get; set; }

        /// <summary>
        /// Official
        /// DataType=bit
        /// </summary>
        [Column("Official")]
        [Lib.NPoco.Column("Official")]
        public bool Official
        { get; set; }

        /// <summary>
        /// CircuitMisc11
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 11.Used at the statement direct data element Circuit Miscellaneous Attribute 11.
        /// Circuit.Element Miscellaneous Field 11.Used at the statement direct data element Circuit Miscellaneous Attribute 11."
        /// </summary>
        [Column("Circuit_Misc_11")]
        [Lib.NPoco.Column("Circuit_Misc_11")]
        public string CircuitMisc11
        { get; set; }

        /// <summary>
        /// CircuitMisc12
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 12.Used at the statement direct data element Circuit Miscellaneous Attribute 12.
        /// Circuit.Element Miscellaneous Field 12.Used at the statement direct data element Circuit Miscellaneous Attribute 12."
        /// </summary>
        [Column("Circuit_Misc_12")]
        [Lib.NPoco.Column("Circuit_Misc_12")]
        public string CircuitMisc12
        { get; set; }

        /// <summary>
        /// CircuitMisc13
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 13.Used at the statement direct data element Circuit Miscellaneous Attribute 13.
        /// Circuit.Element Miscellaneous Field 13.Used at the statement direct data element Circuit Miscellaneous Attribute 13."
        /// </summary>
        [Column("Circuit_Misc_13")]
        [Lib.NPoco.Column("Circuit_Misc_13")]
        public string CircuitMisc13
        { get; set; }

        /// <summary>
        /// CircuitMisc14
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 14.Used at the statement direct data element Circuit Miscellaneous Attribute 14.
        /// Circuit.Element Miscellaneous Field 14.Used at the statement direct data element Circuit Miscellaneous Attribute 14."
        /// </summary>
        [Column("Circuit_Misc_14")]
        [Lib.NPoco.Column("Circuit_Misc_14")]
        public string CircuitMisc14
        { get; set; }

        /// <summary>
        /// CircuitMisc15
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 15.Used at the statement direct data element Circuit Miscellaneous Attribute 15.
        /// Circuit.Element Miscellaneous Field 15.Used at the statement direct data element Circuit Miscellaneous Attribute 15."
        /// </summary>
        [Column("Circuit_Misc_15")]
        [Lib.NPoco.Column("Circuit_Misc_15")]
        public string CircuitMisc15
        { get; set; }

        /// <summary>
        /// CircuitMisc16
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 16.Used at the statement direct data element Circuit Miscellaneous Attribute 16.
        /// Circuit.Element Miscellaneous Field 16.Used at the statement direct data element Circuit Miscellaneous Attribute 16."
        /// </summary>
        [Column("Circuit_Misc_16")]
        [Lib.NPoco.Column("Circuit_Misc_16")]
        public string CircuitMisc16
        { get; set; }

        /// <summary>
        /// CircuitMisc17
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 17.Used at the statement direct data element Circuit Miscellaneous Attribute 17.
        /// Circuit.Element Miscellaneous Field 17.Used at the statement direct data element Circuit Miscellaneous Attribute 17."
        /// </summary>
        [Column("Circuit_Misc_17")]
        [Lib.NPoco.Column("Circuit_Misc_17")]
        public string CircuitMisc17
        { get; set; }

        /// <summary>
        /// CircuitMisc18
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 18.Used at the statement direct data element Circuit Miscellaneous Attribute 18.
        /// Circuit.Element Miscellaneous Field 18.Used at the statement direct data element Circuit Miscellaneous Attribute 18."
        /// </summary>
        [Column("Circuit_Misc_18")]
        [Lib.NPoco.Column("Circuit_Misc_18")]
        public string CircuitMisc18
        { get; set; }

        /// <summary>
        /// CircuitMisc19
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 19. Contains Customer Version.
        /// Circuit.Element Miscellaneous Field 19. Contains Customer Version."
        /// </summary>
        [Column("Circuit_Misc_19")]
        [Lib.NPoco.Column("Circuit_Misc_19")]
        public string CircuitMisc19
        { get; set; }

        /// <summary>
        /// CircuitMisc20
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 20.Used at the statement direct data element Circuit Miscellaneous Attribute 20.
        /// Circuit.Element Miscellaneous Field 20.Used at the statement direct data element Circuit Miscellaneous Attribute 20."
        /// </summary>
        [Column("Circuit_Misc_20")]
        [Lib.NPoco.Column("Circuit_Misc_20")]
        public string CircuitMisc20
        { get; set; }

        /// <summary>
        /// Notes
        /// DataType=nvarchar(MAX) (null)
        /// Notes column. Used to capture exogenous notes about Account. These notes will be contained within the back end circuit data, but not within the retail circuit data.
        /// Notes column. Used to capture exogenous notes about Account. These notes will be contained within the back end circuit data, but not within the retail circuit data."
        /// </summary>
        [Column("Notes")]
        [Lib.NPoco.Column("Notes")]
        public string Notes
        { get; set; }

        /// <summary>
        /// CircuitMisc21
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 21.Used at the statement direct data element Circuit Miscellaneous Attribute 21.
        /// Circuit.Element Miscellaneous Field 21.Used at the statement direct data element Circuit Miscellaneous Attribute 21."
        /// </summary>
        [Column("Circuit_Misc_21")]
        [Lib.NPoco.Column("Circuit_Misc_21")]
        public string CircuitMisc21
        { get; set; }

        /// <summary>
        /// CircuitMisc22
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 22.Used at the statement direct data element Circuit Miscellaneous Attribute 22.
        /// Circuit.Element Miscellaneous Field 22.Used at the statement direct data element Circuit Miscellaneous Attribute 22."
        /// </summary>
        [Column("Circuit_Misc_22")]
        [Lib.NPoco.Column("Circuit_Misc_22")]
        public string CircuitMisc22
        { get; set; }

        /// <summary>
        /// CircuitMisc23
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 23.Used at the statement direct data element Circuit Miscellaneous Attribute 23.
        /// Circuit.Element Miscellaneous Field 23.Used at the statement direct data element Circuit Miscellaneous Attribute 23."
        /// </summary>
        [Column("Circuit_Misc_23")]
        [Lib.NPoco.Column("Circuit_Misc_23")]
        public string CircuitMisc23
        { get; set; }

        /// <summary>
        /// CircuitMisc24
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 24.Used at the statement direct data element Circuit Miscellaneous Attribute 24.
        /// Circuit.Element Miscellaneous Field 24.Used at the statement direct data element Circuit Miscellaneous Attribute 24."
        /// </summary>
        [Column("Circuit_Misc_24")]
        [Lib.NPoco.Column("Circuit_Misc_24")]
        public string CircuitMisc24
        { get; set; }

        /// <summary>
        /// CircuitMisc25
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 25.Used at the statement direct data element Circuit Miscellaneous Attribute 25.
        /// Circuit.Element Miscellaneous Field 25.Used at the statement direct data element Circuit Miscellaneous Attribute 25."
        /// </summary>
        [Column("Circuit_Misc_25")]
        [Lib.NPoco.Column("Circuit_Misc_25")]
        public string CircuitMisc25
        { get; set; }

        /// <summary>
        /// CircuitMisc26
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 26.Used at the statement direct data element Circuit Miscellaneous Attribute 26.
        /// Circuit.Element Miscellaneous Field 26.Used at the statement direct data element Circuit Miscellaneous Attribute 26."
        /// </summary>
        [Column("Circuit_Misc_26")]
        [Lib.NPoco.Column("Circuit_Misc_26")]
        public string CircuitMisc26
        { get; set; }

        /// <summary>
        /// CircuitMisc27
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 27.Used at the statement direct data element Circuit Miscellaneous Attribute 27.
        /// Circuit.Element Miscellaneous Field 27.Used at the statement direct data element Circuit Miscellaneous Attribute 27."
        /// </summary>
        [Column("Circuit_Misc_27")]
        [Lib.NPoco.Column("Circuit_Misc_27")]
        public string CircuitMisc27
        { get; set; }

        /// <summary>
        /// CircuitMisc28
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 28.Used at the statement direct data element Circuit Miscellaneous Attribute 28.
        /// Circuit.Element Miscellaneous Field 28.Used at the statement direct data element Circuit Miscellaneous Attribute 28."
        /// </summary>
        [Column("Circuit_Misc_28")]
        [Lib.NPoco.Column("Circuit_Misc_28")]
        public string CircuitMisc28
        { get; set; }

        /// <summary>
        /// CircuitMisc29
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 29.Used at the statement direct data element Circuit Miscellaneous Attribute 29.
        /// Circuit.Element Miscellaneous Field 29.Used at the statement direct data element Circuit Miscellaneous Attribute 29."
        /// </summary>
        [Column("Circuit_Misc_29")]
        [Lib.NPoco.Column("Circuit_Misc_29")]
        public string CircuitMisc29
        { get; set; }

        /// <summary>
        /// CircuitMisc30
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 30.Used at the statement direct data element Circuit Miscellaneous Attribute 30.
        /// Circuit.Element Miscellaneous Field 30.Used at the statement direct data element Circuit Miscellaneous Attribute 30."
        /// </summary>
        [Column("Circuit_Misc_30")]
        [Lib.NPoco.Column("Circuit_Misc_30")]
        public string CircuitMisc30
        { get; set; }

        /// <summary>
        /// CircuitMisc31
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 31.Used at the statement direct data element Circuit Miscellaneous Attribute 31.
        /// Circuit.Element Miscellaneous Field 31.Used at the statement direct data element Circuit Miscellaneous Attribute 31."
        /// </summary>
        [Column("Circuit_Misc_31")]
        [Lib.NPoco.Column("Circuit_Misc_31")]
        public string CircuitMisc31
        { get; set; }

        /// <summary>
        /// CircuitMisc32
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 32.Used at the statement direct data element Circuit Miscellaneous Attribute 32.
        /// Circuit.Element Miscellaneous Field 32.Used at the statement direct data element Circuit Miscellaneous Attribute 32."
        /// </summary>
        [Column("Circuit_Misc_32")]
        [Lib.NPoco.Column("Circuit_Misc_32")]
        public string CircuitMisc32
        { get; set; }

        /// <summary>
        /// CircuitMisc33
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 33.Used at the statement direct data element Circuit Miscellaneous Attribute 33.
        /// Circuit.Element Miscellaneous Field 33.Used at the statement direct data element Circuit Miscellaneous Attribute 33."
        /// </summary>
        [Column("Circuit_Misc_33")]
        [Lib.NPoco.Column("Circuit_Misc_33")]
        public string CircuitMisc33
        { get; set; }

        /// <summary>
        /// CircuitMisc34
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 34.Used at the statement direct data element Circuit Miscellaneous Attribute 34.
        /// Circuit.Element Miscellaneous Field 34.Used at the statement direct data element Circuit Miscellaneous Attribute 34."
        /// </summary>
        [Column("Circuit_Misc_34")]
        [Lib.NPoco.Column("Circuit_Misc_34")]
        public string CircuitMisc34
        { get; set; }

        /// <summary>
        /// CircuitMisc35
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 35.Used at the statement direct data element Circuit Miscellaneous Attribute 35.
        /// Circuit.Element Miscellaneous Field 35.Used at the statement direct data element Circuit Miscellaneous Attribute 35."
        /// </summary>
        [Column("Circuit_Misc_35")]
        [Lib.NPoco.Column("Circuit_Misc_35")]
        public string CircuitMisc35
        { get; set; }

        /// <summary>
        /// CircuitMisc36
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 36.Used at the statement direct data element Circuit Miscellaneous Attribute 36.
        /// Circuit.Element Miscellaneous Field 36.Used at the statement direct data element Circuit Miscellaneous Attribute 36."
        /// </summary>
        [Column("Circuit_Misc_36")]
        [Lib.NPoco.Column("Circuit_Misc_36")]
        public string CircuitMisc36
        { get; set; }

        /// <summary>
        /// CircuitMisc37
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 37.Used at the statement direct data element Circuit Miscellaneous Attribute 37.
        /// Circuit.Element Miscellaneous Field 37.Used at the statement direct data element Circuit Miscellaneous Attribute 37."
        /// </summary>
        [Column("Circuit_Misc_37")]
        [Lib.NPoco.Column("Circuit_Misc_37")]
        public string CircuitMisc37
        { get; set; }

        /// <summary>
        /// CircuitMisc38
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 38.Used at the statement direct data element Circuit Miscellaneous Attribute 38.
        /// Circuit.Element Miscellaneous Field 38.Used at the statement direct data element Circuit Miscellaneous Attribute 38."
        /// </summary>
        [Column("Circuit_Misc_38")]
        [Lib.NPoco.Column("Circuit_Misc_38")]
        public string CircuitMisc38
        { get; set; }

        /// <summary>
        /// CircuitMisc39
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 39.Used at the statement direct data element Circuit Miscellaneous Attribute 39.
        /// Circuit.Element Miscellaneous Field 39.Used at the statement direct data element Circuit Miscellaneous Attribute 39."
        /// </summary>
        [Column("Circuit_Misc_39")]
        [Lib.NPoco.Column("Circuit_Misc_39")]
        public string CircuitMisc39
        { get; set; }

        /// <summary>
        /// CircuitMisc40
        /// DataType=nvarchar(500) (null)
        /// Circuit.Element Miscellaneous Field 40.Used at the statement direct data element Circuit Miscellaneous Attribute 40.
        /// Circuit.Element Miscellaneous Field 40.Used at the statement direct data element Circuit Miscellaneous Attribute 40."
        /// </summary>
        [Column("Circuit_Misc_40")]
        [Lib.NPoco.Column("Circuit_Misc_40")]
        public string CircuitMisc40
        { get; set; }

        /// <summary>
        /// CircuitGUID
        /// DataType=GUID (null)
        /// Unique ID column for this entity.
        /// Unique ID column.Note that a Circuit/GUID is always the first segment of the Circuit."
        /// </summary>
        [Column("CircuitGUID")]
        [Lib.NPoco.Column("CircuitGUID")]
        public Guid? CircuitGUID
        { get; set; }

        /// <summary>
        /// SegmentNumber
        /// DataType=smallint (null)
        /// Segment number.  Starts at zero (0).   Always zero for a circuit built of a single path.  Increments by 1 for each segment of a longer circuit.
        /// Segment number.  Starts at zero (0).   Always zero for a circuit built of a single path.  Increments by 1 for each segment of a longer circuit."
        /// </summary>
        [Column("Segment_Number")]
        [Lib.NPoco.Column("Segment_Number")]
        public short? SegmentNumber
        { get; set; }

        /// <summary>
        /// LocalCircuitID
        /// DataType=nvarchar(500) (null)
        /// A field which designates a Local Circuit ID.
        /// A field which designates a Local Circuit ID."
        /// </summary>
        [Column("Local_Circuit_ID")]
        [Lib.NPoco.Column("Local_Circuit_ID")]
        public string LocalCircuitID
        { get; set; }

        /// <summary>
        /// SegmentDescription
        /// DataType=nvarchar(500) (null)
        /// A description of the path.Element.
        /// A description of the path.Element."
        /// </summary>
        [Column("Segment_Description")]
        [Lib.NPoco.Column("Segment_Description")]
        public string SegmentDescription
        { get; set; }

        /// <summary>
        /// SegmentMiscellaneous1
        /// DataType=nvarchar(500) (null)
        /// Miscelaneous Field 1 on the Segment of the Circuit.
        /// Miscelaneous Field 1 on the Segment of the Circuit."
        /// </summary>
        [Column("Segment_Miscellaneous_1")]
        [Lib.NPoco.Column("Segment_Miscellaneous_1")]
        public string SegmentMiscellaneous1
        { get; set; }

        /// <summary>
        /// SegmentMiscellaneous2
        /// DataType=nvarchar(500) (null)
        /// Miscelaneous Field 2 on the Segment of the Circuit.
        /// Miscelaneous Field 2 on the Segment of the Circuit."
        /// </summary>
        [Column("Segment_Miscellaneous_2")]
        [Lib.NPoco.Column("Segment_Miscellaneous_2")]
        public string SegmentMiscellaneous2
        { get; set; }

        /// <summary>
        /// SegmentMiscellaneous3
        /// DataType=nvarchar(500) (null)
        /// Miscelaneous Field 3 on the Segment of the Circuit.
        /// Miscelaneous Field 3 on the Segment of the Circuit."
        /// </summary>
        [Column("Segment_Miscellaneous_3")]
        [Lib.NPoco.Column("Segment_Miscellaneous_3")]
        public string SegmentMiscellaneous3
        { get; set; }

        /// <summary>
        /// SegmentMiscellaneous4
        /// DataType=nvarchar(500) (null)
        /// Miscelaneous Field 4 on the Segment of the Circuit.
        /// Miscelaneous Field 4 on the Segment of the Circuit."
        /// </summary>
        [Column("Segment_Miscellaneous_4")]
        [Lib.NPoco.Column("Segment_Miscellaneous_4")]
        public string SegmentMiscellaneous4
        { get; set; }

        /// <summary>
        /// SegmentMiscellaneous5
        /// DataType=nvarchar(500) (null)
        /// Miscelaneous Field 5 on the Segment of the Circuit.
        /// Miscelaneous Field 5 on the Segment of the Circuit."
        /// </summary>
        [Column("Segment_Miscellaneous_5")]
        [Lib.NPoco.Column("Segment_Miscellaneous_5")]
        public string SegmentMiscellaneous5
        { get; set; }

        /// <summary>
        /// DBGain
        /// DataType=float (null)
        /// The total gain or loss on all of the circuit paths.
        /// The total gain or loss on all of the circuit paths."
        /// </summary>
        [Column("DB_Gain")]
        [Lib.NPoco.Column("DB_Gain")]
        public long? DBGain
        { get; set; }
        #endregion

        /// <summary>
        /// Returns a new object with every property value copied from this one. It is a shallow
        /// copy, but every member here is a value type, a nullable value type or an immutable
        /// string. So changing a property on the copy never changes the original, and the reverse
        /// holds too. That holds only while no mutable reference-typed member (an array, a list or
        /// another DTO) is added. Such a member would be shared by the original and the copy. No
        /// constructor, field initializer or property setter runs during the copy, so any logic
        /// placed in a setter is skipped.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone creates an object of the exact runtime type of this instance. The
            // cast therefore always succeeds, even for a subclass. When called on a subclass, the
            // result is a subclass instance typed as DTOBasic, and its extra fields are copied the
            // same shallow way.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
namespace Unique.DTO.View.CircuitByLocation
{
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	
	/// <summary>
	/// Query type for the CircuitByLocation view. It adds no members of its own; everything it
	/// offers comes from CommonQuery with the type argument fixed to DTOBasic. Filters and results
	/// built through it therefore rely on DTOBasic's table and column attributes. A column renamed
	/// in those attributes changes what this query type works against.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
