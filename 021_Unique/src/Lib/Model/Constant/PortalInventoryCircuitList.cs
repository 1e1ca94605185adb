/*
 * Names the PortalInventoryCircuitList table and its 67 columns as string constants and lists them
 * all in Fields in declaration order. Besides circuit name, type, description, location and
 * bandwidth, GUID columns sit beside name columns (CircuitTypeGUID with Circuit_Type, BuildingGUID
 * with Building_Name, OrganizationGUID with Organization_Name and Organization_Path, SiteGUID with
 * Site), followed by forty numbered misc columns. Official and Notes are placed inside the misc
 * run rather than at the end, and that placement is the same in both lists.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalInventoryCircuitList
{
    public const string TableName = "PortalInventoryCircuitList";
    /// <summary>
    /// The count is 25 named columns, Circuit_Misc_1 to 10, Official, Circuit_Misc_11 to 20, Notes,
    /// Circuit_Misc_21 to 40: 25 + 10 + 1 + 10 + 1 + 20 = 67. Official is at index 35 and Notes at
    /// index 46, so adding a column before them moves both. readonly fixes only the reference; an
    /// element written here changes for every reader.
    /// </summary>
    public static readonly string[] Fields =
    {
        Field.GUID,
        Field.Circuit_Name,
        Field.CircuitTypeGUID,
        Field.Customer_Code,
        Field.CustomerCodeGUID,
        Field.BillingAccountGUID,
        Field.SiteGUID,
        Field.OrganizationGUID,
        Field.Site,
        Field.Organization_Path,
        Field.Organization_Name,
        Field.Circuit_Type,
        Field.Local_Circuit_ID,
        Field.BuildingGUID,
        Field.Building_Name,
        Field.First_Connection_Name,
        Field.First_Path_Number,
        Field.Floor,
        Field.Room,
        Field.SubscriberGUID,
        Field.TCOGuid,
        Field.Circuit_Description,
        Field.Default_Needed_Paths,
        Field.Trouble_Restoration_Priority,
        Field.Bandwidth,
        Field.Circuit_Misc_1,
        Field.Circuit_Misc_2,
        Field.Circuit_Misc_3,
        Field.Circuit_Misc_4,
        Field.Circuit_Misc_5,
        Field.Circuit_Misc_6,
        Field.Circuit_Misc_7,
        Field.Circuit_Misc_8,
        Field.Circuit_Misc_9,
        Field.Circuit_Misc_10,
        Field.Official,
        Field.Circuit_Misc_11,
        Field.Circuit_Misc_12,
        Field.Circuit_Misc_13,
        Field.Circuit_Misc_14,
        Field.Circuit_Misc_15,
        Field.Circuit_Misc_16,
        Field.Circuit_Misc_17,
        Field.Circuit_Misc_18,
        Field.Circuit_Misc_19,
        Field.Circuit_Misc_20,
        Field.Notes,
        Field.Circuit_Misc_21,
        Field.Circuit_Misc_22,
        Field.Circuit_Misc_23,
        Field.Circuit_Misc_24,
        Field.Circuit_Misc_25,
        Field.Circuit_Misc_26,
        Field.Circuit_Misc_27,
        Field.Circuit_Misc_28,
        Field.Circuit_Misc_29,
        Field.Circuit_Misc_30,
        Field.Circuit_Misc_31,
        Field.Circuit_Misc_32,
        Field.Circuit_Misc_33,
        Field.Circuit_Misc_34,
        Field.Circuit_Misc_35,
        Field.Circuit_Misc_36,
        Field.Circuit_Misc_37,
        Field.Circuit_Misc_38,
        Field.Circuit_Misc_39,
        Field.Circuit_Misc_40
    };

    /// <summary>
    /// Every constant is a const string, so the compiler copies its value into each place that
    /// reads it; a changed value takes effect in another assembly only after that assembly is
    /// rebuilt.
    /// </summary>
    public static class Field
    {
        public const string GUID = "GUID";
        public const string Circuit_Name = "Circuit_Name";
        public const string CircuitTypeGUID = "CircuitTypeGUID";
        public const string Customer_Code = "Customer_Code";
        public const string CustomerCodeGUID = "CustomerCodeGUID";
        public const string BillingAccountGUID = "BillingAccountGUID";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string Site = "Site";
        public const string Organization_Path = "Organization_Path";
        public const string Organization_Name = "Organization_Name";
        public const string Circuit_Type = "Circuit_Type";
        public const string Local_Circuit_ID = "Local_Circuit_ID";
        public const string BuildingGUID = "BuildingGUID";
        public const string Building_Name = "Building_Name";
        public const string First_Connection_Name = "First_Connection_Name";
        public const string First_Path_Number = "First_Path_Number";
        public const string Floor = "Floor";
        public const string Room = "Room";
        public const string SubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// TCOGuid ends in Guid rather than GUID like the other key columns; the constant holds
        /// exactly that spelling.
        /// </summary>
        public const string TCOGuid = "TCOGuid";
        public const string Circuit_Description = "Circuit_Description";
        /// <summary>
        /// Default_Needed_Paths, Trouble_Restoration_Priority and Bandwidth close the 25 named
        /// columns, so Circuit_Misc_1 follows at index 25.
        /// </summary>
        public const string Default_Needed_Paths = "Default_Needed_Paths";
        public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
        public const string Bandwidth = "Bandwidth";
        /// <summary>
        /// Circuit_Misc_1 to Circuit_Misc_40 are each declared once with no number skipped, and
        /// each value is the identifier itself.
        /// </summary>
        public const string Circuit_Misc_1 = "Circuit_Misc_1";
        public const string Circuit_Misc_2 = "Circuit_Misc_2";
        public const string Circuit_Misc_3 = "Circuit_Misc_3";
        public const string Circuit_Misc_4 = "Circuit_Misc_4";
        public const string Circuit_Misc_5 = "Circuit_Misc_5";
        public const string Circuit_Misc_6 = "Circuit_Misc_6";
        public const string Circuit_Misc_7 = "Circuit_Misc_7";
        public const string Circuit_Misc_8 = "Circuit_Misc_8";
        public const string Circuit_Misc_9 = "Circuit_Misc_9";
        public const string Circuit_Misc_10 = "Circuit_Misc_10";
        /// <summary>
        /// Official is declared between Circuit_Misc_10 and Circuit_Misc_11, the same slot it has
        /// in Fields.
        /// </summary>
        public const string Official = "Official";
        public const string Circuit_Misc_11 = "Circuit_Misc_11";
        public const string Circuit_Misc_12 = "Circuit_Misc_12";
        public const string Circuit_Misc_13 = "Circuit_Misc_13";
        public const string Circuit_Misc_14 = "Circuit_Misc_14";
        public const string Circuit_Misc_15 = "Circuit_Misc_15";
        public const string Circuit_Misc_16 = "Circuit_Misc_16";
        public const string Circuit_Misc_17 = "Circuit_Misc_17";
        public const string Circuit_Misc_18 = "Circuit_Misc_18";
        public const string Circuit_Misc_19 = "Circuit_Misc_19";
        public const string Circuit_Misc_20 = "Circuit_Misc_20";
        /// <summary>
        /// Notes likewise sits between Circuit_Misc_20 and Circuit_Misc_21 in both lists.
        /// </summary>
        public const string Notes = "Notes";
        public const string Circuit_Misc_21 = "Circuit_Misc_21";
        public const string Circuit_Misc_22 = "Circuit_Misc_22";
        public const string Circuit_Misc_23 = "Circuit_Misc_23";
        public const string Circuit_Misc_24 = "Circuit_Misc_24";
        public const string Circuit_Misc_25 = "Circuit_Misc_25";
        public const string Circuit_Misc_26 = "Circuit_Misc_26";
        public const string Circuit_Misc_27 = "Circuit_Misc_27";
        public const string Circuit_Misc_28 = "Circuit_Misc_28";
        public const string Circuit_Misc_29 = "Circuit_Misc_29";
        public const string Circuit_Misc_30 = "Circuit_Misc_30";
        public const string Circuit_Misc_31 = "Circuit_Misc_31";
        public const string Circuit_Misc_32 = "Circuit_Misc_32";
        public const string Circuit_Misc_33 = "Circuit_Misc_33";
        public const string Circuit_Misc_34 = "Circuit_Misc_34";
        public const string Circuit_Misc_35 = "Circuit_Misc_35";
        public const string Circuit_Misc_36 = "Circuit_Misc_36";
        public const string Circuit_Misc_37 = "Circuit_Misc_37";
        public const string Circuit_Misc_38 = "Circuit_Misc_38";
        public const string Circuit_Misc_39 = "Circuit_Misc_39";
        public const string Circuit_Misc_40 = "Circuit_Misc_40";
    }
}
