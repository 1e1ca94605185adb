/*
 * Maps one row of the BulkImportCircuit table to a flat object whose public properties each carry
 * two column attributes, one read by the reflection-based DTO layer and one by the NPoco-style
 * mapper, with GUID marked as primary key for both. Data moves in and out only through these
 * auto-properties, and nothing here validates, parses or converts values, so text fields hold
 * whatever the caller assigned. The billing start and end dates also serve as the record's date
 * range through explicit IDateRange members that read and write those same properties. Copy makes
 * an independent duplicate by memberwise clone, which is enough because every property is a value
 * type, a nullable value type or a string.
 */
using System;
using Unique.CoreBase.DateRange;
using Unique.CoreBase.DTO;
using Unique.Utilities.BaseClass;
using Unique.Utilities.DTO.Reflection;
using PrimaryKeyAttributeNPoco = Unique.Lib.NPoco.PrimaryKeyAttribute;
using PrimaryKeyAttributeReflection = Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute;

namespace Unique.DTO.Table.BulkImportCircuit
{
    /// <summary>
    /// The bulk importq for circuits (Table: BulkImportCircuit),
    ///  whose fields are a subset for the fields in the 
    /// persisted Circuit DTO
    /// </summary>
    [Serializable]
    [TableOrView( "BulkImportCircuit" )]
    [Unique.Lib.NPoco.TableName( "BulkImportCircuit" )]
    [PrimaryKeyAttributeNPoco( "GUID" )]
    [Unique.Lib.NPoco.ExplicitColumns]

    public class DTOBasic : IDTOBulkImportCrossConnect, IDTOBulkImportLocation,
                            IDTOBulkImportBillable, IDTOBulkImportSite, 
                            IDTOBulkImportBase, GUIDField,
                            IDateRange<DTOBasic>, IDeepCopy<DTOBasic>, IDTOBase
    {
        /// <summary>
        /// Explicit implementation of the non-generic IDateRange start, so it is reachable only
        /// through an IDateRange reference and is not a public member of DTOBasic; it stores
        /// nothing of its own and is only a view over BillingStartDate.
        /// </summary>
        DateTime IDateRange.StartDate
        {
            // The interface member is non-nullable, so a missing billing start is reported as
            // DateTime.MinValue: a row whose BillingStartDate is null reads back here as
            // DateTime.MinValue, while BillingStartDate itself stays null.
            get => BillingStartDate ?? DateTime.MinValue;
            // Writes straight through without turning anything back into null: assigning
            // DateTime.MinValue through the interface leaves BillingStartDate holding
            // DateTime.MinValue, so a later null check on BillingStartDate finds a value.
            set => BillingStartDate = value;
        }
        /// <summary>
        /// Explicit nullable end of the date range, backed by BillingEndDate; unlike the start, an
        /// absent end date is passed on as null rather than replaced by a sentinel value.
        /// </summary>
        DateTime? IDateRange.EndDate
        {
            // The coalescing to null yields BillingEndDate as it is: a set date comes back
            // unchanged and null stays null.
            get => BillingEndDate ?? null;
            // Shares storage with BillingEndDate, so assigning null through the interface also
            // clears the billing end date that the column mapping reads.
            set => BillingEndDate = value;
        }

        /// <summary>
        /// The persistence identifier of the bulk import record.
        /// </summary>
        [ PrimaryKeyAttributeReflection ]
        [ Column( "GUID" ) ]
        [Unique.Lib.NPoco.Column( "GUID" )]
        public Guid GUID { get; set; }

        /// <summary>
        /// Kept as a single byte, so the status holds 0 to 255, and because it is non-nullable a
        /// new instance starts at 0 until assigned; this class gives the values no meaning of its
        /// own.
        /// </summary>
        [ Column( "Import_Status" ) ]
        [Unique.Lib.NPoco.Column( "Import_Status" )]

        public byte ImportStatus { get; set; }

        /// <summary>
        /// Free-text notes column; nothing in this class limits its length or content.
        /// </summary>
        [ Column( "Import_Process_Notes" ) ]
        [Unique.Lib.NPoco.Column( "Import_Process_Notes" )]

        public string ImportProcessNotes { get; set; }
        
        /// <summary>
        /// String for the name of the circuit.
        /// </summary>
        [ Column( "Circuit_Name" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Name" )]

        public string CircuitName { get; set; }

        /// <summary>
        /// The unique identifier for the Circuit Type.
        /// </summary>
        [ Column( "CircuitTypeGUID" ) ]
        [Unique.Lib.NPoco.Column( "CircuitTypeGUID" )]

        public Guid? CircuitTypeGUID { get; set; }

        /// <summary>
        /// String for the description of the circuit.
        /// </summary>
        [ Column( "Circuit_Description" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Description" )]

        public string CircuitDescription { get; set; }

        /// <summary>
        /// The (Short) number of the default number of needede paths in the circuit.
        /// </summary>
        [ Column( "Default_Needed_Paths" ) ]
        [Unique.Lib.NPoco.Column( "Default_Needed_Paths" )]

        public Int16? DefaultNeededPaths { get; set; }

        /// <summary>
        /// The text representation of the TroubleRestorationPriority.
        /// </summary>
        [ Column( "Trouble_Restoration_Priority" ) ]
        [Unique.Lib.NPoco.Column( "Trouble_Restoration_Priority" )]

        public string TroubleRestorationPriority { get; set; }

        /// <summary>
        /// The text representation of the  bandwidth of the connection.
        /// </summary>
        [ Column( "Bandwidth" ) ]
        [Unique.Lib.NPoco.Column( "Bandwidth" )]

        public string Bandwidth { get; set; }

        /// <summary>
        /// Indicates if the connection is official.
        /// </summary>
        [ Column( "Official" ) ]
        [Unique.Lib.NPoco.Column( "Official" )]

        public Boolean? Official { get; set; }

        /// <summary>
        /// First of forty generic string columns, CircuitMisc1 through CircuitMisc40, each mapped
        /// to Circuit_Misc_N with the same N as the property suffix, for example CircuitMisc7 to
        /// Circuit_Misc_7; the class gives them no fixed meaning and does not check them.
        /// </summary>
        [ Column( "Circuit_Misc_1" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_1" )]

        public string CircuitMisc1 { get; set; }

        [ Column( "Circuit_Misc_2" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_2" )]

        public string CircuitMisc2 { get; set; }

        [ Column( "Circuit_Misc_3" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_3" )]

        public string CircuitMisc3 { get; set; }

        [ Column( "Circuit_Misc_4" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_4" )]

        public string CircuitMisc4 { get; set; }

        [ Column( "Circuit_Misc_5" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_5" )]

        public string CircuitMisc5 { get; set; }

        [ Column( "Circuit_Misc_6" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_6" )]

        public string CircuitMisc6 { get; set; }

        [ Column( "Circuit_Misc_7" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_7" )]

        public string CircuitMisc7 { get; set; }

        [ Column( "Circuit_Misc_8" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_8" )]

        public string CircuitMisc8 { get; set; }

        [ Column( "Circuit_Misc_9" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_9" )]

        public string CircuitMisc9 { get; set; }

        [ Column( "Circuit_Misc_10" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_10" )]

        public string CircuitMisc10 { get; set; }

        [ Column( "Circuit_Misc_11" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_11" )]

        public string CircuitMisc11 { get; set; }

        [ Column( "Circuit_Misc_12" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_12" )]

        public string CircuitMisc12 { get; set; }

        [ Column( "Circuit_Misc_13" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_13" )]

        public string CircuitMisc13 { get; set; }

        [ Column( "Circuit_Misc_14" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_14" )]

        public string CircuitMisc14 { get; set; }

        [ Column( "Circuit_Misc_15" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_15" )]

        public string CircuitMisc15 { get; set; }

        [ Column( "Circuit_Misc_16" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_16" )]

        public string CircuitMisc16 { get; set; }

        [ Column( "Circuit_Misc_17" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_17" )]

        public string CircuitMisc17 { get; set; }

        [ Column( "Circuit_Misc_18" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_18" )]

        public string CircuitMisc18 { get; set; }

        [ Column( "Circuit_Misc_19" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_19" )]

        public string CircuitMisc19 { get; set; }

        [ Column( "Circuit_Misc_20" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_20" )]

        public string CircuitMisc20 { get; set; }

        [ Column( "Circuit_Misc_21" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_21" )]

        public string CircuitMisc21 { get; set; }

        [ Column( "Circuit_Misc_22" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_22" )]

        public string CircuitMisc22 { get; set; }

        [ Column( "Circuit_Misc_23" ) ]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_23" )]

        public string CircuitMisc23 { get; set; }

        [Column( "Circuit_Misc_24" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_24" )]
        public string CircuitMisc24 { get; set; }

        [Column( "Circuit_Misc_25" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_25" )]
        public string CircuitMisc25 { get; set; }

        [Column( "Circuit_Misc_26" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_26" )]
        public string CircuitMisc26 { get; set; }

        [Column( "Circuit_Misc_27" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_27" )]
        public string CircuitMisc27 { get; set; }

        [Column( "Circuit_Misc_28" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_28" )]
        public string CircuitMisc28 { get; set; }

        [Column( "Circuit_Misc_29" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_29" )]
        public string CircuitMisc29 { get; set; }

        [Column( "Circuit_Misc_30" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_30" )]
        public string CircuitMisc30 { get; set; }

        [Column( "Circuit_Misc_31" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_31" )]
        public string CircuitMisc31 { get; set; }

        [Column( "Circuit_Misc_32" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_32" )]
        public string CircuitMisc32 { get; set; }

        [Column( "Circuit_Misc_33" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_33" )]
        public string CircuitMisc33 { get; set; }

        [Column( "Circuit_Misc_34" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_34" )]
        public string CircuitMisc34 { get; set; }

        [Column( "Circuit_Misc_35" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_35" )]
        public string CircuitMisc35 { get; set; }

        [Column( "Circuit_Misc_36" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_36" )]
        public string CircuitMisc36 { get; set; }

        [Column( "Circuit_Misc_37" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_37" )]
        public string CircuitMisc37 { get; set; }

        [Column( "Circuit_Misc_38" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_38" )]
        public string CircuitMisc38 { get; set; }

        [Column( "Circuit_Misc_39" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_39" )]
        public string CircuitMisc39 { get; set; }

        /// <summary>
        /// The last numbered circuit column; because the mapping goes by exact name, a renamed or
        /// added misc property needs the same column string in both attributes, or the two mapping
        /// layers would read and write different columns for it.
        /// </summary>
        [Column( "Circuit_Misc_40" )]
        [Unique.Lib.NPoco.Column( "Circuit_Misc_40" )]
        public string CircuitMisc40 { get; set; }

        /// <summary>
        /// Miscellaneous notes or observations concerning the connection.
        /// </summary>
        [ Column( "Notes" ) ]
        [Unique.Lib.NPoco.Column( "Notes" )]

        public string Notes { get; set; }

        /// <summary>
        /// The unique identifier for the associated Site (optional).
        /// </summary>
        [ Column( "SiteGUID" ) ]
        [Unique.Lib.NPoco.Column( "SiteGUID" )]

        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// The unique identifier for the Organization responsible for the
        /// Entity (Typically the A-Location Organiztion).
        /// </summary>
        [Column( "OrganizationGUID" )]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        /// <summary>
        /// The uniquier identifier for the Subscriber.
        /// </summary>
        [Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        /// <summary>
        /// The uniquie identifier for the Customer Code.
        /// </summary>
        [Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        public Guid? CustomerCodeGUID { get; set; }

        /// <summary>
        /// The unique identifier for the Account.
        /// </summary>
        [Column("AccountGUID")]
        [Unique.Lib.NPoco.Column("AccountGUID")]
        public Guid? AccountGUID { get; set; }

        /// <summary>
        /// The starting period for which to bill.
        /// </summary>
        [ Column( "Billing_Start_Date" ) ]
        [Unique.Lib.NPoco.Column( "Billing_Start_Date" )]

        public DateTime? BillingStartDate { get; set; }

        /// <summary>
        /// The ending period for which to bill.
        /// </summary>
        [ Column( "Billing_End_Date" ) ]
        [Unique.Lib.NPoco.Column( "Billing_End_Date" )] 
        public DateTime? BillingEndDate { get; set; }

        /// <summary>
        /// The unique identifier for the associated building.
        /// </summary>
        [ Column( "BuildingGUID" ) ]
        [Unique.Lib.NPoco.Column( "BuildingGUID" )]

        public Guid? BuildingGUID { get; set; }

        /// <summary>
        /// Location inside the building is kept as free text, so a floor, room or jack label
        /// containing letters is stored as typed rather than parsed into a number.
        /// </summary>
        [ Column( "Floor" ) ]
        [Unique.Lib.NPoco.Column( "Floor" )]

        public string Floor { get; set; }

        [ Column( "Room" ) ]
        [Unique.Lib.NPoco.Column( "Room" )]

        public string Room { get; set; }

        [ Column( "Jack" ) ]
        [Unique.Lib.NPoco.Column( "Jack" )]

        public string Jack { get; set; }

        /// <summary>
        /// The device identifier is text while the port below is a nullable 32-bit integer, so a
        /// port read as text has to be converted before it can be assigned; null means no port was
        /// given.
        /// </summary>
        [ Column( "Network_Device_Identifier" ) ]
        [Unique.Lib.NPoco.Column( "Network_Device_Identifier" )]

        public string NetworkDeviceIdentifier { get; set; }

        [ Column( "Network_Device_Port" ) ]
        [Unique.Lib.NPoco.Column( "Network_Device_Port" )]

        public Int32? NetworkDevicePort { get; set; }

        /// <summary>
        /// Terminal and path positions are nullable integers, so a row without a position keeps
        /// null rather than 0 and code reading them can tell an absent position from position 0.
        /// </summary>
        [ Column( "Terminal_Position" ) ]
        [Unique.Lib.NPoco.Column( "Terminal_Position" )]

        public Int32? TerminalPosition { get; set; }

        [ Column( "Path_Position" ) ]
        [Unique.Lib.NPoco.Column( "Path_Position" )]

        public Int32? PathPosition { get; set; }

        /// <summary>
        /// The five Cross_By_Position columns hold a building, terminal, connection group, path and
        /// path usage as text; they stay strings here, and this class does not resolve them to the
        /// GUID-keyed values found elsewhere in the row.
        /// </summary>
        [ Column( "Cross_By_Position_Building" ) ]
        [Unique.Lib.NPoco.Column( "Cross_By_Position_Building" )]

        public string CrossByPositionBuilding { get; set; }

        [ Column( "Cross_By_Position_Terminal" ) ]
        [Unique.Lib.NPoco.Column( "Cross_By_Position_Terminal" )]

        public string CrossByPositionTerminal { get; set; }

        [ Column( "Cross_By_Position_Connection_Group" ) ]
        [Unique.Lib.NPoco.Column( "Cross_By_Position_Connection_Group" )]

        public string CrossByPositionConnectionGroup { get; set; }

        [ Column( "Cross_By_Position_Path" ) ]
        [Unique.Lib.NPoco.Column( "Cross_By_Position_Path" )]

        public string CrossByPositionPath { get; set; }

        [ Column( "Cross_By_Position_Path_Usage" ) ]
        [Unique.Lib.NPoco.Column( "Cross_By_Position_Path_Usage" )]

        public string CrossByPositionPathUsage { get; set; }

        /// <summary>
        /// The cross-from endpoint: building, terminal and connection group, followed by up to four
        /// path strings Cross_From_Path_1 to Cross_From_Path_4; this class does not require the
        /// path slots to be filled in order, so any one of them may be null.
        /// </summary>
        [ Column( "Cross_From_Building" ) ]
        [Unique.Lib.NPoco.Column( "Cross_From_Building" )]

        public string CrossFromBuilding { get; set; }

        [ Column( "Cross_From_Terminal" ) ]
        [Unique.Lib.NPoco.Column( "Cross_From_Terminal" )]

        public string CrossFromTerminal { get; set; }

        [ Column( "Cross_From_Connection_Group" ) ]
        [Unique.Lib.NPoco.Column( "Cross_From_Connection_Group" )]

        public string CrossFromConnectionGroup { get; set; }

        [ Column( "Cross_From_Path_1" ) ]
        [Unique.Lib.NPoco.Column( "Cross_From_Path_1" )]

        public string CrossFromPath1 { get; set; }

        [ Column( "Cross_From_Path_2" ) ]
        [Unique.Lib.NPoco.Column( "Cross_From_Path_2" )]

        public string CrossFromPath2 { get; set; }

        [ Column( "Cross_From_Path_3" ) ]
        [Unique.Lib.NPoco.Column( "Cross_From_Path_3" )]

        public string CrossFromPath3 { get; set; }

        [ Column( "Cross_From_Path_4" ) ]
        [Unique.Lib.NPoco.Column( "Cross_From_Path_4" )]

        public string CrossFromPath4 { get; set; }

        /// <summary>
        /// The cross-to endpoint mirrors the cross-from set one for one, with From replaced by To
        /// in both the property names and the column names.
        /// </summary>
        [ Column( "Cross_To_Building" ) ]
        [Unique.Lib.NPoco.Column( "Cross_To_Building" )]

        public string CrossToBuilding { get; set; }

        [ Column( "Cross_To_Terminal" ) ]
        [Unique.Lib.NPoco.Column( "Cross_To_Terminal" )]

        public string CrossToTerminal { get; set; }

        [ Column( "Cross_To_Connection_Group" ) ]
        [Unique.Lib.NPoco.Column( "Cross_To_Connection_Group" )]

        public string CrossToConnectionGroup { get; set; }

        [ Column( "Cross_To_Path_1" ) ]
        [Unique.Lib.NPoco.Column( "Cross_To_Path_1" )]

        public string CrossToPath1 { get; set; }

        [ Column( "Cross_To_Path_2" ) ]
        [Unique.Lib.NPoco.Column( "Cross_To_Path_2" )]

        public string CrossToPath2 { get; set; }

        [ Column( "Cross_To_Path_3" ) ]
        [Unique.Lib.NPoco.Column( "Cross_To_Path_3" )]

        public string CrossToPath3 { get; set; }

        [ Column( "Cross_To_Path_4" ) ]
        [Unique.Lib.NPoco.Column( "Cross_To_Path_4" )]

        public string CrossToPath4 { get; set; }

        /// <summary>
        /// Start of ten numbered cross groups, each of seven string columns: CrossBuildingN,
        /// CrossTerminalN, CrossConnectionGroupN and CrossGroupNPath1 to CrossGroupNPath4, seventy
        /// columns in all for N from 1 to 10.
        /// </summary>
        [Column( "Cross_Building_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_1" )]
        public string CrossBuilding1 { get; set; }

        [ Column( "Cross_Terminal_1" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_1" )]

        public string CrossTerminal1 { get; set; }

        /// <summary>
        /// Here the number follows the words (CrossConnectionGroup1), while the path properties put
        /// it in the middle (CrossGroup1Path1), so finding a group's members by name pattern needs
        /// both forms.
        /// </summary>
        [ Column( "Cross_Connection_Group_1" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_1" )]

        public string CrossConnectionGroup1 { get; set; }

        /// <summary>
        /// Column names put underscores around each number: CrossGroup1Path1 maps to
        /// Cross_Group_1_Path_1, and for group 3 path 4 the pair is CrossGroup3Path4 and
        /// Cross_Group_3_Path_4.
        /// </summary>
        [Column( "Cross_Group_1_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_1_Path_1" )]
        public string CrossGroup1Path1 { get; set; }

        [Column( "Cross_Group_1_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_1_Path_2" )]
        public string CrossGroup1Path2 { get; set; }

        [Column( "Cross_Group_1_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_1_Path_3" )]
        public string CrossGroup1Path3 { get; set; }

        [Column( "Cross_Group_1_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_1_Path_4" )]
        public string CrossGroup1Path4 { get; set; }

        /// <summary>
        /// Group 2 repeats group 1's seven columns with 2 in place of 1, and the groups through 10
        /// follow the same pattern; the group number in the property and in both column attributes
        /// has to agree for the value to land in the right column.
        /// </summary>
        [Column( "Cross_Building_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_2" )]
        public string CrossBuilding2 { get; set; }

        [ Column( "Cross_Terminal_2" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_2" )]

        public string CrossTerminal2 { get; set; }

        [ Column( "Cross_Connection_Group_2" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_2" )]

        public string CrossConnectionGroup2 { get; set; }

        [Column( "Cross_Group_2_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_2_Path_1" )]
        public string CrossGroup2Path1 { get; set; }

        [Column( "Cross_Group_2_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_2_Path_2" )]
        public string CrossGroup2Path2 { get; set; }

        [Column( "Cross_Group_2_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_2_Path_3" )]
        public string CrossGroup2Path3 { get; set; }

        [Column( "Cross_Group_2_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_2_Path_4" )]
        public string CrossGroup2Path4 { get; set; }

        /// <summary>
        /// Groups are separate columns, not a list: nothing in this class requires group 2 to be
        /// filled before group 3, and an unused group is simply seven null strings on a new
        /// instance.
        /// </summary>
        [Column( "Cross_Building_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_3" )]
        public string CrossBuilding3 { get; set; }

        [ Column( "Cross_Terminal_3" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_3" )]

        public string CrossTerminal3 { get; set; }

        [ Column( "Cross_Connection_Group_3" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_3" )]

        public string CrossConnectionGroup3 { get; set; }

        [Column( "Cross_Group_3_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_3_Path_1" )]
        public string CrossGroup3Path1 { get; set; }

        [Column( "Cross_Group_3_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_3_Path_2" )]
        public string CrossGroup3Path2 { get; set; }

        [Column( "Cross_Group_3_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_3_Path_3" )]
        public string CrossGroup3Path3 { get; set; }

        [Column( "Cross_Group_3_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_3_Path_4" )]
        public string CrossGroup3Path4 { get; set; }

        [Column( "Cross_Building_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_4" )]
        public string CrossBuilding4 { get; set; }

        [ Column( "Cross_Terminal_4" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_4" )]

        public string CrossTerminal4 { get; set; }

        [ Column( "Cross_Connection_Group_4" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_4" )]

        public string CrossConnectionGroup4 { get; set; }

        [Column( "Cross_Group_4_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_4_Path_1" )]
        public string CrossGroup4Path1 { get; set; }

        [Column( "Cross_Group_4_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_4_Path_2" )]
        public string CrossGroup4Path2 { get; set; }

        [Column( "Cross_Group_4_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_4_Path_3" )]
        public string CrossGroup4Path3 { get; set; }

        [Column( "Cross_Group_4_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_4_Path_4" )]
        public string CrossGroup4Path4 { get; set; }

        [Column( "Cross_Building_5" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_5" )]
        public string CrossBuilding5 { get; set; }

        [ Column( "Cross_Terminal_5" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_5" )]

        public string CrossTerminal5 { get; set; }

        [ Column( "Cross_Connection_Group_5" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_5" )]

        public string CrossConnectionGroup5 { get; set; }

        [Column( "Cross_Group_5_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_5_Path_1" )]
        public string CrossGroup5Path1 { get; set; }

        [Column( "Cross_Group_5_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_5_Path_2" )]
        public string CrossGroup5Path2 { get; set; }

        [Column( "Cross_Group_5_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_5_Path_3" )]
        public string CrossGroup5Path3 { get; set; }

        [Column( "Cross_Group_5_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_5_Path_4" )]
        public string CrossGroup5Path4 { get; set; }

        [Column( "Cross_Building_6" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_6" )]
        public string CrossBuilding6 { get; set; }

        [ Column( "Cross_Terminal_6" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_6" )]

        public string CrossTerminal6 { get; set; }

        [ Column( "Cross_Connection_Group_6" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_6" )]

        public string CrossConnectionGroup6 { get; set; }

        [Column( "Cross_Group_6_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_6_Path_1" )]
        public string CrossGroup6Path1 { get; set; }

        [Column( "Cross_Group_6_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_6_Path_2" )]
        public string CrossGroup6Path2 { get; set; }

        [Column( "Cross_Group_6_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_6_Path_3" )]
        public string CrossGroup6Path3 { get; set; }

        [Column( "Cross_Group_6_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_6_Path_4" )]
        public string CrossGroup6Path4 { get; set; }

        [Column( "Cross_Building_7" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_7" )]
        public string CrossBuilding7 { get; set; }

        [ Column( "Cross_Terminal_7" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_7" )]

        public string CrossTerminal7 { get; set; }

        [ Column( "Cross_Connection_Group_7" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_7" )]

        public string CrossConnectionGroup7 { get; set; }

        [Column( "Cross_Group_7_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_7_Path_1" )]
        public string CrossGroup7Path1 { get; set; }

        [Column( "Cross_Group_7_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_7_Path_2" )]
        public string CrossGroup7Path2 { get; set; }

        [Column( "Cross_Group_7_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_7_Path_3" )]
        public string CrossGroup7Path3 { get; set; }

        [Column( "Cross_Group_7_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_7_Path_4" )]
        public string CrossGroup7Path4 { get; set; }

        [Column( "Cross_Building_8" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_8" )]
        public string CrossBuilding8 { get; set; }

        [ Column( "Cross_Terminal_8" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_8" )]

        public string CrossTerminal8 { get; set; }

        [ Column( "Cross_Connection_Group_8" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_8" )]

        public string CrossConnectionGroup8 { get; set; }

        [Column( "Cross_Group_8_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_8_Path_1" )]
        public string CrossGroup8Path1 { get; set; }

        [Column( "Cross_Group_8_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_8_Path_2" )]
        public string CrossGroup8Path2 { get; set; }

        [Column( "Cross_Group_8_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_8_Path_3" )]
        public string CrossGroup8Path3 { get; set; }

        [Column( "Cross_Group_8_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_8_Path_4" )]
        public string CrossGroup8Path4 { get; set; }

        [Column( "Cross_Building_9" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_9" )]
        public string CrossBuilding9 { get; set; }

        [ Column( "Cross_Terminal_9" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_9" )]

        public string CrossTerminal9 { get; set; }

        [ Column( "Cross_Connection_Group_9" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_9" )]

        public string CrossConnectionGroup9 { get; set; }

        [Column( "Cross_Group_9_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_9_Path_1" )]
        public string CrossGroup9Path1 { get; set; }

        [Column( "Cross_Group_9_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_9_Path_2" )]
        public string CrossGroup9Path2 { get; set; }

        [Column( "Cross_Group_9_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_9_Path_3" )]
        public string CrossGroup9Path3 { get; set; }

        [Column( "Cross_Group_9_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_9_Path_4" )]
        public string CrossGroup9Path4 { get; set; }

        /// <summary>
        /// Group 10 is the highest; a two-digit group number follows the same rule as a single
        /// digit, so CrossGroup10Path1 maps to Cross_Group_10_Path_1.
        /// </summary>
        [Column( "Cross_Building_10" )]
        [Unique.Lib.NPoco.Column( "Cross_Building_10" )]
        public string CrossBuilding10 { get; set; }

        [ Column( "Cross_Terminal_10" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Terminal_10" )]

        public string CrossTerminal10 { get; set; }

        [ Column( "Cross_Connection_Group_10" ) ]
        [Unique.Lib.NPoco.Column( "Cross_Connection_Group_10" )]

        public string CrossConnectionGroup10 { get; set; }

        [Column( "Cross_Group_10_Path_1" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_10_Path_1" )]
        public string CrossGroup10Path1 { get; set; }

        [Column( "Cross_Group_10_Path_2" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_10_Path_2" )]
        public string CrossGroup10Path2 { get; set; }

        [Column( "Cross_Group_10_Path_3" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_10_Path_3" )]
        public string CrossGroup10Path3 { get; set; }

        [Column( "Cross_Group_10_Path_4" )]
        [Unique.Lib.NPoco.Column( "Cross_Group_10_Path_4" )]
        public string CrossGroup10Path4 { get; set; }

        /// <summary>
        /// The segment number is a nullable 16-bit integer, so it holds -32768 to 32767, and a
        /// wider integer cannot be assigned without an explicit conversion.
        /// </summary>
        [ Column( "Segment_Number" ) ]
        [Unique.Lib.NPoco.Column( "Segment_Number" )]

        public Int16? SegmentNumber { get; set; }

        /// <summary>
        /// The local circuit ID is kept as text, so leading zeros and letters survive exactly as
        /// assigned.
        /// </summary>
        [ Column( "Local_Circuit_ID" ) ]
        [Unique.Lib.NPoco.Column( "Local_Circuit_ID" )]

        public string LocalCircuitID { get; set; }

        [ Column( "Segment_Description" ) ]
        [Unique.Lib.NPoco.Column( "Segment_Description" )]

        public string SegmentDescription { get; set; }

        /// <summary>
        /// Gain is a nullable 64-bit integer, so it holds whole numbers only and a fractional
        /// reading cannot be stored here as is.
        /// </summary>
        [ Column( "DB_Gain" ) ]
        [Unique.Lib.NPoco.Column( "DB_Gain" )]

        public long? DBGain { get; set; }

        /// <summary>
        /// Five segment-level free-text columns; their column names use Segment_Miscellaneous_N,
        /// unlike the circuit-level Circuit_Misc_N, so one naming rule does not cover both sets.
        /// </summary>
        [ Column( "Segment_Miscellaneous_1" ) ]
        [Unique.Lib.NPoco.Column( "Segment_Miscellaneous_1" )]

        public string SegmentMiscellaneous1 { get; set; }

        [ Column( "Segment_Miscellaneous_2" ) ]
        [Unique.Lib.NPoco.Column( "Segment_Miscellaneous_2" )]

        public string SegmentMiscellaneous2 { get; set; }

        [ Column( "Segment_Miscellaneous_3" ) ]
        [Unique.Lib.NPoco.Column( "Segment_Miscellaneous_3" )]

        public string SegmentMiscellaneous3 { get; set; }

        [ Column( "Segment_Miscellaneous_4" ) ]
        [Unique.Lib.NPoco.Column( "Segment_Miscellaneous_4" )]

        public string SegmentMiscellaneous4 { get; set; }

        [ Column( "Segment_Miscellaneous_5" ) ]
        [Unique.Lib.NPoco.Column( "Segment_Miscellaneous_5" )]

        public string SegmentMiscellaneous5 { get; set; }

        /// <summary>
        /// Non-nullable, unlike the two GUIDs after it, so every instance carries a project value,
        /// which is the default Guid until assigned; this row cannot express that no project was
        /// given.
        /// </summary>
        [ Column( "BulkImportProjectGUID" ) ]
        [Unique.Lib.NPoco.Column( "BulkImportProjectGUID" )]

        public Guid BulkImportProjectGUID { get; set; }

        /// <summary>
        /// Nullable, so a row may carry no file reference at all; null is what a new instance
        /// holds.
        /// </summary>
        [ Column( "BulkImportFileGUID" ) ]
        [Unique.Lib.NPoco.Column( "BulkImportFileGUID" )]

        public Guid? BulkImportFileGUID { get; set; }

        /// <summary>
        /// Nullable and never set by this class, so it holds whatever the caller or loader assigns
        /// and is null on a new instance.
        /// </summary>
        [ Column( "ImportedRecordGUID" ) ]
        [Unique.Lib.NPoco.Column( "ImportedRecordGUID" )]

        public Guid? ImportedRecordGUID { get; set; }
                
        /// <summary>
        /// Makes a shallow copy of this record.
        /// </summary>
        public DTOBasic Copy( )
        {
            // MemberwiseClone copies every backing field and returns object, hence the cast; since
            // every property is a value type, a nullable value type or a string, setting a
            // property on the copy never changes the original, and the copy's explicit date-range
            // members read the copy's own billing dates.
            return ( DTOBasic )MemberwiseClone( );
        }
    }
}
