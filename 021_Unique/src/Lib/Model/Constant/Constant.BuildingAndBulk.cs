/*
 * Defines, as string constants, the table and column names for building, terminal,
 * connection-path, bulk-change and bulk-import tables, so other code can refer to them without
 * retyping literals. Each static class pairs a TableName constant with a Fields array and a nested
 * Field class of string constants, and every constant's text matches its own identifier letter for
 * letter. Each Fields array lists all of its class's Field constants in the order they are
 * declared, so code that walks Fields gets the complete column list in a fixed order. The classes
 * hold no state beyond these values and need no setup or call order.
 */
namespace Unique.Lib.Model.Constant
{
  /// <summary>
  /// Seven columns: the five of BuildingFillPercentage_Group, plus Combined_Total from
  /// BuildingFillPercentage_Total, plus Percentage_In_Group, which neither of the other two has.
  /// The first three columns are the same three that open both of those classes. This class only
  /// names the columns; nothing here relates their values to one another.
  /// </summary>
  public static class BuildingFillPercentage
  {
    /// <summary>
    /// The table name equals the class name. Because it is a const, code in another assembly gets
    /// this text built into it, and a changed value reaches that code only after it is rebuilt.
    /// </summary>
    public const string TableName = "BuildingFillPercentage";

    /// <summary>
    /// The order here follows the Field declarations below, so position 0 is ConnectionGUID and
    /// position 6 is Percentage_In_Group. Code that maps columns by index depends on this order, so
    /// reordering or inserting an entry shifts every later index. readonly stops the field being
    /// pointed at another array, but not writes to its elements, and every reader shares this one
    /// array.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.ConnectionGUID, Field.BuildingGUID, Field.TerminalGUID, Field.Status, Field.Total_Paths_In_Group, Field.Combined_Total, Field.Percentage_In_Group };

    /// <summary>
    /// Declared after Fields, yet Fields can still use these names, because const values are fixed
    /// at build time and never wait on static initialization order. Callers reach a name as
    /// BuildingFillPercentage.Field.Status, and that qualification is what tells the identical
    /// texts in different classes apart.
    /// </summary>
    public static class Field
    {
      public const string ConnectionGUID = "ConnectionGUID";
      public const string BuildingGUID = "BuildingGUID";
      public const string TerminalGUID = "TerminalGUID";
      public const string Status = "Status";
      public const string Total_Paths_In_Group = "Total_Paths_In_Group";
      public const string Combined_Total = "Combined_Total";
      public const string Percentage_In_Group = "Percentage_In_Group";
    }
  }
  /// <summary>
  /// Its five columns also appear, in the same order, as the first five of BuildingFillPercentage.
  /// Combined_Total is not among them.
  /// </summary>
  public static class BuildingFillPercentage_Group
  {
    public const string TableName = "BuildingFillPercentage_Group";

    /// <summary>
    /// Five entries: the three identifiers shared with the other two fill-percentage classes, then
    /// Status and Total_Paths_In_Group.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.ConnectionGUID, Field.BuildingGUID, Field.TerminalGUID, Field.Status, Field.Total_Paths_In_Group };

    public static class Field
    {
      public const string ConnectionGUID = "ConnectionGUID";
      public const string BuildingGUID = "BuildingGUID";
      public const string TerminalGUID = "TerminalGUID";
      public const string Status = "Status";
      public const string Total_Paths_In_Group = "Total_Paths_In_Group";
    }
  }
  /// <summary>
  /// Shares ConnectionGUID, BuildingGUID and TerminalGUID with the Group class. Its only other
  /// column is Combined_Total, and it has no Status.
  /// </summary>
  public static class BuildingFillPercentage_Total
  {
    public const string TableName = "BuildingFillPercentage_Total";

    /// <summary>
    /// Four entries in declaration order. Combined_Total is last here, while in
    /// BuildingFillPercentage it sits sixth, after Total_Paths_In_Group.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.ConnectionGUID, Field.BuildingGUID, Field.TerminalGUID, Field.Combined_Total };

    public static class Field
    {
      public const string ConnectionGUID = "ConnectionGUID";
      public const string BuildingGUID = "BuildingGUID";
      public const string TerminalGUID = "TerminalGUID";
      public const string Combined_Total = "Combined_Total";
    }
  }
  /// <summary>
  /// Four columns that carry a site both as the text Site and as the identifier SiteGUID, next to
  /// the building's GUID and Building_Name.
  /// </summary>
  public static class BuildingSiteView
  {
    public const string TableName = "BuildingSiteView";

    /// <summary>
    /// GUID comes first here, as it does in most classes in this namespace. The fill-percentage
    /// classes and BulkEditDataChangeAssoc are the exceptions, since none of them has a plain GUID
    /// column.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.GUID, Field.Building_Name, Field.Site, Field.SiteGUID };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Building_Name = "Building_Name";
      public const string Site = "Site";
      public const string SiteGUID = "SiteGUID";
    }
  }
  /// <summary>
  /// Thirteen columns. Unlike the Range class below, each row carries a single Path_Number rather
  /// than a start and an end.
  /// </summary>
  public static class BuildingTerminalConnectionPathHelper
  {
    public const string TableName = "BuildingTerminalConnectionPathHelper";

    /// <summary>
    /// The first twelve entries are identical, name for name and position for position, to the
    /// first twelve of BuildingTerminalConnectionPathRange. Only the thirteenth, Path_Number,
    /// differs.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.GUID, Field.BuildingGUID, Field.TerminalGUID, Field.ConnectionGroupGUID, Field.ConnectionPathGUID, Field.Site, Field.Building_Name, Field.Building_Type, Field.Terminal_Name, Field.Terminal_Type, Field.Connection_Name, Field.Connection_Type, Field.Path_Number };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string BuildingGUID = "BuildingGUID";
      public const string TerminalGUID = "TerminalGUID";
      public const string ConnectionGroupGUID = "ConnectionGroupGUID";
      public const string ConnectionPathGUID = "ConnectionPathGUID";
      public const string Site = "Site";
      public const string Building_Name = "Building_Name";
      public const string Building_Type = "Building_Type";
      public const string Terminal_Name = "Terminal_Name";
      public const string Terminal_Type = "Terminal_Type";
      public const string Connection_Name = "Connection_Name";
      public const string Connection_Type = "Connection_Type";
      public const string Path_Number = "Path_Number";
    }
  }
  /// <summary>
  /// Fourteen columns: the same twelve leading columns as the Helper class, with the single path
  /// number replaced by Start_Path_Number and End_Path_Number.
  /// </summary>
  public static class BuildingTerminalConnectionPathRange
  {
    public const string TableName = "BuildingTerminalConnectionPathRange";

    /// <summary>
    /// The last two entries are Start_Path_Number and then End_Path_Number, in that order.
    /// Index-based code that expects the Helper layout finds a different column at position 12
    /// here.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.GUID, Field.BuildingGUID, Field.TerminalGUID, Field.ConnectionGroupGUID, Field.ConnectionPathGUID, Field.Site, Field.Building_Name, Field.Building_Type, Field.Terminal_Name, Field.Terminal_Type, Field.Connection_Name, Field.Connection_Type, Field.Start_Path_Number, Field.End_Path_Number };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string BuildingGUID = "BuildingGUID";
      public const string TerminalGUID = "TerminalGUID";
      public const string ConnectionGroupGUID = "ConnectionGroupGUID";
      public const string ConnectionPathGUID = "ConnectionPathGUID";
      public const string Site = "Site";
      public const string Building_Name = "Building_Name";
      public const string Building_Type = "Building_Type";
      public const string Terminal_Name = "Terminal_Name";
      public const string Terminal_Type = "Terminal_Type";
      public const string Connection_Name = "Connection_Name";
      public const string Connection_Type = "Connection_Type";
      /// <summary>
      /// One of the two column names that make this class differ from the Helper class. The two
      /// path-number names exist only in these two classes.
      /// </summary>
      public const string Start_Path_Number = "Start_Path_Number";
      public const string End_Path_Number = "End_Path_Number";
    }
  }
  /// <summary>
  /// With thirty-seven columns, this is the widest building table named here. It carries site,
  /// type, frame and terminal names, address parts, coordinates, a SwitchGUID and five numbered
  /// misc columns.
  /// </summary>
  public static class BuildingTerminalFrameList
  {
    public const string TableName = "BuildingTerminalFrameList";

    /// <summary>
    /// The order here does not start with GUID: seven site, building-type, frame and terminal
    /// columns come first, and GUID is the eighth entry, at index 7. Anything that treats index 0
    /// as the identifier reads Site from this class.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.Site, Field.Building_Type, Field.Frame_Name, Field.Terminal_Name, Field.Terminal_ID, Field.Terminal_Description, Field.Terminal_Type, Field.GUID, Field.SiteGUID, Field.Building_Name, Field.Directory_Building_Name, Field.Description, Field.BuildingTypeGUID, Field.Address_Line_1, Field.Address_Line_2, Field.Address_Line_3, Field.Address_Line_4, Field.House_Number, Field.Prefix_Directional, Field.Street_Name, Field.Street_Suffix, Field.Post_Directional, Field.City, Field.State, Field.County, Field.Country, Field.ZIP, Field.Area_or_Zone, Field.Latitude, Field.Longitude, Field.Elevation, Field.SwitchGUID, Field.Building_Misc_1, Field.Building_Misc_2, Field.Building_Misc_3, Field.Building_Misc_4, Field.Building_Misc_5 };

    public static class Field
    {
      public const string Site = "Site";
      public const string Building_Type = "Building_Type";
      public const string Frame_Name = "Frame_Name";
      public const string Terminal_Name = "Terminal_Name";
      public const string Terminal_ID = "Terminal_ID";
      public const string Terminal_Description = "Terminal_Description";
      public const string Terminal_Type = "Terminal_Type";
      /// <summary>
      /// GUID sits between the terminal columns and SiteGUID, as declared. Its position in Fields
      /// follows this declaration order.
      /// </summary>
      public const string GUID = "GUID";
      public const string SiteGUID = "SiteGUID";
      public const string Building_Name = "Building_Name";
      public const string Directory_Building_Name = "Directory_Building_Name";
      public const string Description = "Description";
      public const string BuildingTypeGUID = "BuildingTypeGUID";
      /// <summary>
      /// Four numbered address lines, followed by separate house number, directional, street, city,
      /// state, county, country and ZIP columns. All of them are plain column names with no
      /// formatting rules attached here.
      /// </summary>
      public const string Address_Line_1 = "Address_Line_1";
      public const string Address_Line_2 = "Address_Line_2";
      public const string Address_Line_3 = "Address_Line_3";
      public const string Address_Line_4 = "Address_Line_4";
      public const string House_Number = "House_Number";
      public const string Prefix_Directional = "Prefix_Directional";
      public const string Street_Name = "Street_Name";
      public const string Street_Suffix = "Street_Suffix";
      public const string Post_Directional = "Post_Directional";
      public const string City = "City";
      public const string State = "State";
      public const string County = "County";
      public const string Country = "Country";
      public const string ZIP = "ZIP";
      public const string Area_or_Zone = "Area_or_Zone";
      public const string Latitude = "Latitude";
      public const string Longitude = "Longitude";
      public const string Elevation = "Elevation";
      public const string SwitchGUID = "SwitchGUID";
      /// <summary>
      /// Five numbered misc columns end the list. Adding a sixth takes both a constant here and an
      /// entry in Fields, or walks of Fields will not see it.
      /// </summary>
      public const string Building_Misc_1 = "Building_Misc_1";
      public const string Building_Misc_2 = "Building_Misc_2";
      public const string Building_Misc_3 = "Building_Misc_3";
      public const string Building_Misc_4 = "Building_Misc_4";
      public const string Building_Misc_5 = "Building_Misc_5";
    }
  }
  /// <summary>
  /// Three columns: the identifier, the type text and Hidden_In_Portal. BuildingTerminalFrameList
  /// refers to a row of this kind through its BuildingTypeGUID column.
  /// </summary>
  public static class BuildingType
  {
    public const string TableName = "BuildingType";

    /// <summary>
    /// Three entries in declaration order, with Hidden_In_Portal last.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.GUID, Field.Building_Type, Field.Hidden_In_Portal };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Building_Type = "Building_Type";
      public const string Hidden_In_Portal = "Hidden_In_Portal";
    }
  }
  /// <summary>
  /// Twelve columns: an identifier, a BilledAssignmentGUID, item and charge descriptors, four owner
  /// identifiers (site, subscriber, organization, billing account) and three date columns.
  /// </summary>
  public static class BulkAssignedAccountChange
  {
    public const string TableName = "BulkAssignedAccountChange";

    /// <summary>
    /// The three date columns close the list in this order: Billing_Start_Date, Billing_End_Date,
    /// Bill_To_Date.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.GUID, Field.BilledAssignmentGUID, Field.Item_Number_or_Name, Field.Item_Type, Field.ChargeType, Field.SiteGUID, Field.SubscriberGUID, Field.OrganizationGUID, Field.BillingAccountGUID, Field.Billing_Start_Date, Field.Billing_End_Date, Field.Bill_To_Date };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string BilledAssignmentGUID = "BilledAssignmentGUID";
      public const string Item_Number_or_Name = "Item_Number_or_Name";
      public const string Item_Type = "Item_Type";
      public const string ChargeType = "ChargeType";
      public const string SiteGUID = "SiteGUID";
      public const string SubscriberGUID = "SubscriberGUID";
      public const string OrganizationGUID = "OrganizationGUID";
      public const string BillingAccountGUID = "BillingAccountGUID";
      public const string Billing_Start_Date = "Billing_Start_Date";
      public const string Billing_End_Date = "Billing_End_Date";
      public const string Bill_To_Date = "Bill_To_Date";
    }
  }
  /// <summary>
  /// Six columns, and Properties is the last. This class only names the column; the shape of what
  /// it stores is not defined here.
  /// </summary>
  public static class BulkChangeProject
  {
    public const string TableName = "BulkChangeProject";

    /// <summary>
    /// Six entries in declaration order, starting with GUID and ending with Properties.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.GUID, Field.Name, Field.Target, Field.Operation, Field.Description, Field.Properties };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Name = "Name";
      public const string Target = "Target";
      public const string Operation = "Operation";
      public const string Description = "Description";
      public const string Properties = "Properties";
    }
  }
  /// <summary>
  /// The only class in this namespace with just two columns and no GUID of its own. Each row pairs
  /// a SystemBulkEditGUID with a SystemDataChangeGUID.
  /// </summary>
  public static class BulkEditDataChangeAssoc
  {
    public const string TableName = "BulkEditDataChangeAssoc";

    /// <summary>
    /// SystemBulkEditGUID comes first and SystemDataChangeGUID second, so code that reads by
    /// position must keep that order.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.SystemBulkEditGUID, Field.SystemDataChangeGUID };

    public static class Field
    {
      public const string SystemBulkEditGUID = "SystemBulkEditGUID";
      public const string SystemDataChangeGUID = "SystemDataChangeGUID";
    }
  }
  /// <summary>
  /// Forty-seven columns. As in BulkImportCircuit, the list opens with GUID, Import_Status and
  /// Import_Process_Notes and closes with BulkImportProjectGUID, BulkImportFileGUID and
  /// ImportedRecordGUID.
  /// </summary>
  public static class BulkImportCellPhone
  {
    public const string TableName = "BulkImportCellPhone";

    /// <summary>
    /// Between the shared opening and closing columns sit the phone attributes, owner and billing
    /// columns, then fifteen Cell_Misc and five Cell_Date columns. Taking the entries from the end,
    /// ImportedRecordGUID is at index 46.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.GUID, Field.Import_Status, Field.Import_Process_Notes, Field.Telephone_Number, Field.SiteGUID, Field.CellPhoneTypeGUID, Field.Sim_Number, Field.PIN_Number, Field.Vendor, Field.Service_Provider, Field.Publishing_Option, Field.OrganizationGUID, Field.SubscriberGUID, Field.CustomerCodeGUID, Field.AccountGUID, Field.Billing_Start_Date, Field.Billing_End_Date, Field.End_User, Field.Job_Title, Field.Order_Number, Field.Purchase_Order_Number, Field.Cell_Phone_Install_Date, Field.Purchase_Tracking_Number, Field.Tariff, Field.Cell_Misc_1, Field.Cell_Misc_2, Field.Cell_Misc_3, Field.Cell_Misc_4, Field.Cell_Misc_5, Field.Cell_Misc_6, Field.Cell_Misc_7, Field.Cell_Misc_8, Field.Cell_Misc_9, Field.Cell_Misc_10, Field.Cell_Misc_11, Field.Cell_Misc_12, Field.Cell_Misc_13, Field.Cell_Misc_14, Field.Cell_Misc_15, Field.Cell_Date_1, Field.Cell_Date_2, Field.Cell_Date_3, Field.Cell_Date_4, Field.Cell_Date_5, Field.BulkImportProjectGUID, Field.BulkImportFileGUID, Field.ImportedRecordGUID };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Import_Status = "Import_Status";
      public const string Import_Process_Notes = "Import_Process_Notes";
      public const string Telephone_Number = "Telephone_Number";
      public const string SiteGUID = "SiteGUID";
      public const string CellPhoneTypeGUID = "CellPhoneTypeGUID";
      public const string Sim_Number = "Sim_Number";
      public const string PIN_Number = "PIN_Number";
      public const string Vendor = "Vendor";
      public const string Service_Provider = "Service_Provider";
      public const string Publishing_Option = "Publishing_Option";
      public const string OrganizationGUID = "OrganizationGUID";
      public const string SubscriberGUID = "SubscriberGUID";
      public const string CustomerCodeGUID = "CustomerCodeGUID";
      public const string AccountGUID = "AccountGUID";
      public const string Billing_Start_Date = "Billing_Start_Date";
      public const string Billing_End_Date = "Billing_End_Date";
      public const string End_User = "End_User";
      public const string Job_Title = "Job_Title";
      public const string Order_Number = "Order_Number";
      public const string Purchase_Order_Number = "Purchase_Order_Number";
      public const string Cell_Phone_Install_Date = "Cell_Phone_Install_Date";
      public const string Purchase_Tracking_Number = "Purchase_Tracking_Number";
      public const string Tariff = "Tariff";
      /// <summary>
      /// The numbered Cell_Misc columns run from 1 to 15 without gaps, and the Cell_Date columns
      /// from 1 to 5, both here and in Fields.
      /// </summary>
      public const string Cell_Misc_1 = "Cell_Misc_1";
      public const string Cell_Misc_2 = "Cell_Misc_2";
      public const string Cell_Misc_3 = "Cell_Misc_3";
      public const string Cell_Misc_4 = "Cell_Misc_4";
      public const string Cell_Misc_5 = "Cell_Misc_5";
      public const string Cell_Misc_6 = "Cell_Misc_6";
      public const string Cell_Misc_7 = "Cell_Misc_7";
      public const string Cell_Misc_8 = "Cell_Misc_8";
      public const string Cell_Misc_9 = "Cell_Misc_9";
      public const string Cell_Misc_10 = "Cell_Misc_10";
      public const string Cell_Misc_11 = "Cell_Misc_11";
      public const string Cell_Misc_12 = "Cell_Misc_12";
      public const string Cell_Misc_13 = "Cell_Misc_13";
      public const string Cell_Misc_14 = "Cell_Misc_14";
      public const string Cell_Misc_15 = "Cell_Misc_15";
      public const string Cell_Date_1 = "Cell_Date_1";
      public const string Cell_Date_2 = "Cell_Date_2";
      public const string Cell_Date_3 = "Cell_Date_3";
      public const string Cell_Date_4 = "Cell_Date_4";
      public const string Cell_Date_5 = "Cell_Date_5";
      /// <summary>
      /// These three trailing names have the same text in both bulk-import classes. Because each is
      /// qualified by its own class's Field, changing one class's constant leaves the other
      /// unchanged.
      /// </summary>
      public const string BulkImportProjectGUID = "BulkImportProjectGUID";
      public const string BulkImportFileGUID = "BulkImportFileGUID";
      public const string ImportedRecordGUID = "ImportedRecordGUID";
    }
  }
  /// <summary>
  /// With 167 columns, this is the widest table named here. It holds circuit attributes, forty misc
  /// columns, owner and billing columns, location and port columns, a large set of cross-connection
  /// columns and segment columns, ending with the same three bulk-import identifiers as
  /// BulkImportCellPhone.
  /// </summary>
  public static class BulkImportCircuit
  {
    public const string TableName = "BulkImportCircuit";

    /// <summary>
    /// Order check, traced by position: 10 leading columns put Circuit_Misc_1 at index 10 and
    /// Circuit_Misc_40 at 49. Notes is at 50, Cross_By_Position_Building at 66, Cross_Building_1 at
    /// 85, Segment_Number at 155, and ImportedRecordGUID at 166.
    /// </summary>
    public static readonly string[] Fields = new string[] { Field.GUID, Field.Import_Status, Field.Import_Process_Notes, Field.Circuit_Name, Field.CircuitTypeGUID, Field.Circuit_Description, Field.Default_Needed_Paths, Field.Trouble_Restoration_Priority, Field.Bandwidth, Field.Official, Field.Circuit_Misc_1, Field.Circuit_Misc_2, Field.Circuit_Misc_3, Field.Circuit_Misc_4, Field.Circuit_Misc_5, Field.Circuit_Misc_6, Field.Circuit_Misc_7, Field.Circuit_Misc_8, Field.Circuit_Misc_9, Field.Circuit_Misc_10, Field.Circuit_Misc_11, Field.Circuit_Misc_12, Field.Circuit_Misc_13, Field.Circuit_Misc_14, Field.Circuit_Misc_15, Field.Circuit_Misc_16, Field.Circuit_Misc_17, Field.Circuit_Misc_18, Field.Circuit_Misc_19, Field.Circuit_Misc_20, Field.Circuit_Misc_21, Field.Circuit_Misc_22, Field.Circuit_Misc_23, Field.Circuit_Misc_24, Field.Circuit_Misc_25, Field.Circuit_Misc_26, Field.Circuit_Misc_27, Field.Circuit_Misc_28, Field.Circuit_Misc_29, Field.Circuit_Misc_30, Field.Circuit_Misc_31, Field.Circuit_Misc_32, Field.Circuit_Misc_33, Field.Circuit_Misc_34, Field.Circuit_Misc_35, Field.Circuit_Misc_36, Field.Circuit_Misc_37, Field.Circuit_Misc_38, Field.Circuit_Misc_39, Field.Circuit_Misc_40, Field.Notes, Field.SiteGUID, Field.OrganizationGUID, Field.SubscriberGUID, Field.CustomerCodeGUID, Field.AccountGUID, Field.Billing_Start_Date, Field.Billing_End_Date, Field.BuildingGUID, Field.Floor, Field.Room, Field.Jack, Field.Network_Device_Identifier, Field.Network_Device_Port, Field.Terminal_Position, Field.Path_Position, Field.Cross_By_Position_Building, Field.Cross_By_Position_Terminal, Field.Cross_By_Position_Connection_Group, Field.Cross_By_Position_Path, Field.Cross_By_Position_Path_Usage, Field.Cross_From_Building, Field.Cross_From_Terminal, Field.Cross_From_Connection_Group, Field.Cross_From_Path_1, Field.Cross_From_Path_2, Field.Cross_From_Path_3, Field.Cross_From_Path_4, Field.Cross_To_Building, Field.Cross_To_Terminal, Field.Cross_To_Connection_Group, Field.Cross_To_Path_1, Field.Cross_To_Path_2, Field.Cross_To_Path_3, Field.Cross_To_Path_4, Field.Cross_Building_1, Field.Cross_Terminal_1, Field.Cross_Connection_Group_1, Field.Cross_Group_1_Path_1, Field.Cross_Group_1_Path_2, Field.Cross_Group_1_Path_3, Field.Cross_Group_1_Path_4, Field.Cross_Building_2, Field.Cross_Terminal_2, Field.Cross_Connection_Group_2, Field.Cross_Group_2_Path_1, Field.Cross_Group_2_Path_2, Field.Cross_Group_2_Path_3, Field.Cross_Group_2_Path_4, Field.Cross_Building_3, Field.Cross_Terminal_3, Field.Cross_Connection_Group_3, Field.Cross_Group_3_Path_1, Field.Cross_Group_3_Path_2, Field.Cross_Group_3_Path_3, Field.Cross_Group_3_Path_4, Field.Cross_Building_4, Field.Cross_Terminal_4, Field.Cross_Connection_Group_4, Field.Cross_Group_4_Path_1, Field.Cross_Group_4_Path_2, Field.Cross_Group_4_Path_3, Field.Cross_Group_4_Path_4, Field.Cross_Building_5, Field.Cross_Terminal_5, Field.Cross_Connection_Group_5, Field.Cross_Group_5_Path_1, Field.Cross_Group_5_Path_2, Field.Cross_Group_5_Path_3, Field.Cross_Group_5_Path_4, Field.Cross_Building_6, Field.Cross_Terminal_6, Field.Cross_Connection_Group_6, Field.Cross_Group_6_Path_1, Field.Cross_Group_6_Path_2, Field.Cross_Group_6_Path_3, Field.Cross_Group_6_Path_4, Field.Cross_Building_7, Field.Cross_Terminal_7, Field.Cross_Connection_Group_7, Field.Cross_Group_7_Path_1, Field.Cross_Group_7_Path_2, Field.Cross_Group_7_Path_3, Field.Cross_Group_7_Path_4, Field.Cross_Building_8, Field.Cross_Terminal_8, Field.Cross_Connection_Group_8, Field.Cross_Group_8_Path_1, Field.Cross_Group_8_Path_2, Field.Cross_Group_8_Path_3, Field.Cross_Group_8_Path_4, Field.Cross_Building_9, Field.Cross_Terminal_9, Field.Cross_Connection_Group_9, Field.Cross_Group_9_Path_1, Field.Cross_Group_9_Path_2, Field.Cross_Group_9_Path_3, Field.Cross_Group_9_Path_4, Field.Cross_Building_10, Field.Cross_Terminal_10, Field.Cross_Connection_Group_10, Field.Cross_Group_10_Path_1, Field.Cross_Group_10_Path_2, Field.Cross_Group_10_Path_3, Field.Cross_Group_10_Path_4, Field.Segment_Number, Field.Local_Circuit_ID, Field.Segment_Description, Field.DB_Gain, Field.Segment_Miscellaneous_1, Field.Segment_Miscellaneous_2, Field.Segment_Miscellaneous_3, Field.Segment_Miscellaneous_4, Field.Segment_Miscellaneous_5, Field.BulkImportProjectGUID, Field.BulkImportFileGUID, Field.ImportedRecordGUID };

    public static class Field
    {
      public const string GUID = "GUID";
      public const string Import_Status = "Import_Status";
      public const string Import_Process_Notes = "Import_Process_Notes";
      public const string Circuit_Name = "Circuit_Name";
      public const string CircuitTypeGUID = "CircuitTypeGUID";
      public const string Circuit_Description = "Circuit_Description";
      public const string Default_Needed_Paths = "Default_Needed_Paths";
      public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
      public const string Bandwidth = "Bandwidth";
      public const string Official = "Official";
      /// <summary>
      /// Forty numbered misc columns, from Circuit_Misc_1 through Circuit_Misc_40 with no gaps,
      /// declared and listed in Fields in numeric order.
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
      public const string Notes = "Notes";
      public const string SiteGUID = "SiteGUID";
      public const string OrganizationGUID = "OrganizationGUID";
      public const string SubscriberGUID = "SubscriberGUID";
      public const string CustomerCodeGUID = "CustomerCodeGUID";
      public const string AccountGUID = "AccountGUID";
      public const string Billing_Start_Date = "Billing_Start_Date";
      public const string Billing_End_Date = "Billing_End_Date";
      /// <summary>
      /// BuildingGUID is followed by Floor, Room and Jack, then two network-device columns and two
      /// position columns, before the cross-connection names begin.
      /// </summary>
      public const string BuildingGUID = "BuildingGUID";
      public const string Floor = "Floor";
      public const string Room = "Room";
      public const string Jack = "Jack";
      public const string Network_Device_Identifier = "Network_Device_Identifier";
      public const string Network_Device_Port = "Network_Device_Port";
      public const string Terminal_Position = "Terminal_Position";
      public const string Path_Position = "Path_Position";
      /// <summary>
      /// Five Cross_By_Position columns: building, terminal, connection group, path and path usage.
      /// They form the one cross block that has a Path_Usage column and only a single path.
      /// </summary>
      public const string Cross_By_Position_Building = "Cross_By_Position_Building";
      public const string Cross_By_Position_Terminal = "Cross_By_Position_Terminal";
      public const string Cross_By_Position_Connection_Group = "Cross_By_Position_Connection_Group";
      public const string Cross_By_Position_Path = "Cross_By_Position_Path";
      public const string Cross_By_Position_Path_Usage = "Cross_By_Position_Path_Usage";
      /// <summary>
      /// The Cross_From and Cross_To blocks share one shape of seven columns: building, terminal,
      /// connection group and four numbered paths.
      /// </summary>
      public const string Cross_From_Building = "Cross_From_Building";
      public const string Cross_From_Terminal = "Cross_From_Terminal";
      public const string Cross_From_Connection_Group = "Cross_From_Connection_Group";
      public const string Cross_From_Path_1 = "Cross_From_Path_1";
      public const string Cross_From_Path_2 = "Cross_From_Path_2";
      public const string Cross_From_Path_3 = "Cross_From_Path_3";
      public const string Cross_From_Path_4 = "Cross_From_Path_4";
      public const string Cross_To_Building = "Cross_To_Building";
      public const string Cross_To_Terminal = "Cross_To_Terminal";
      public const string Cross_To_Connection_Group = "Cross_To_Connection_Group";
      public const string Cross_To_Path_1 = "Cross_To_Path_1";
      public const string Cross_To_Path_2 = "Cross_To_Path_2";
      public const string Cross_To_Path_3 = "Cross_To_Path_3";
      public const string Cross_To_Path_4 = "Cross_To_Path_4";
      /// <summary>
      /// Ten numbered cross blocks follow, each with the same seven columns as the From and To
      /// blocks, for seventy names in all. A block's number appears in both its building name and
      /// its group-path names, for example Cross_Group_3_Path_2 belongs to block 3.
      /// </summary>
      public const string Cross_Building_1 = "Cross_Building_1";
      public const string Cross_Terminal_1 = "Cross_Terminal_1";
      public const string Cross_Connection_Group_1 = "Cross_Connection_Group_1";
      public const string Cross_Group_1_Path_1 = "Cross_Group_1_Path_1";
      public const string Cross_Group_1_Path_2 = "Cross_Group_1_Path_2";
      public const string Cross_Group_1_Path_3 = "Cross_Group_1_Path_3";
      public const string Cross_Group_1_Path_4 = "Cross_Group_1_Path_4";
      public const string Cross_Building_2 = "Cross_Building_2";
      public const string Cross_Terminal_2 = "Cross_Terminal_2";
      public const string Cross_Connection_Group_2 = "Cross_Connection_Group_2";
      public const string Cross_Group_2_Path_1 = "Cross_Group_2_Path_1";
      public const string Cross_Group_2_Path_2 = "Cross_Group_2_Path_2";
      public const string Cross_Group_2_Path_3 = "Cross_Group_2_Path_3";
      public const string Cross_Group_2_Path_4 = "Cross_Group_2_Path_4";
      public const string Cross_Building_3 = "Cross_Building_3";
      public const string Cross_Terminal_3 = "Cross_Terminal_3";
      public const string Cross_Connection_Group_3 = "Cross_Connection_Group_3";
      public const string Cross_Group_3_Path_1 = "Cross_Group_3_Path_1";
      public const string Cross_Group_3_Path_2 = "Cross_Group_3_Path_2";
      public const string Cross_Group_3_Path_3 = "Cross_Group_3_Path_3";
      public const string Cross_Group_3_Path_4 = "Cross_Group_3_Path_4";
      public const string Cross_Building_4 = "Cross_Building_4";
      public const string Cross_Terminal_4 = "Cross_Terminal_4";
      public const string Cross_Connection_Group_4 = "Cross_Connection_Group_4";
      public const string Cross_Group_4_Path_1 = "Cross_Group_4_Path_1";
      public const string Cross_Group_4_Path_2 = "Cross_Group_4_Path_2";
      public const string Cross_Group_4_Path_3 = "Cross_Group_4_Path_3";
      public const string Cross_Group_4_Path_4 = "Cross_Group_4_Path_4";
      public const string Cross_Building_5 = "Cross_Building_5";
      public const string Cross_Terminal_5 = "Cross_Terminal_5";
      public const string Cross_Connection_Group_5 = "Cross_Connection_Group_5";
      public const string Cross_Group_5_Path_1 = "Cross_Group_5_Path_1";
      public const string Cross_Group_5_Path_2 = "Cross_Group_5_Path_2";
      public const string Cross_Group_5_Path_3 = "Cross_Group_5_Path_3";
      public const string Cross_Group_5_Path_4 = "Cross_Group_5_Path_4";
      public const string Cross_Building_6 = "Cross_Building_6";
      public const string Cross_Terminal_6 = "Cross_Terminal_6";
      public const string Cross_Connection_Group_6 = "Cross_Connection_Group_6";
      public const string Cross_Group_6_Path_1 = "Cross_Group_6_Path_1";
      public const string Cross_Group_6_Path_2 = "Cross_Group_6_Path_2";
      public const string Cross_Group_6_Path_3 = "Cross_Group_6_Path_3";
      public const string Cross_Group_6_Path_4 = "Cross_Group_6_Path_4";
      public const string Cross_Building_7 = "Cross_Building_7";
      public const string Cross_Terminal_7 = "Cross_Terminal_7";
      public const string Cross_Connection_Group_7 = "Cross_Connection_Group_7";
      public const string Cross_Group_7_Path_1 = "Cross_Group_7_Path_1";
      public const string Cross_Group_7_Path_2 = "Cross_Group_7_Path_2";
      public const string Cross_Group_7_Path_3 = "Cross_Group_7_Path_3";
      public const string Cross_Group_7_Path_4 = "Cross_Group_7_Path_4";
      public const string Cross_Building_8 = "Cross_Building_8";
      public const string Cross_Terminal_8 = "Cross_Terminal_8";
      public const string Cross_Connection_Group_8 = "Cross_Connection_Group_8";
      public const string Cross_Group_8_Path_1 = "Cross_Group_8_Path_1";
      public const string Cross_Group_8_Path_2 = "Cross_Group_8_Path_2";
      public const string Cross_Group_8_Path_3 = "Cross_Group_8_Path_3";
      public const string Cross_Group_8_Path_4 = "Cross_Group_8_Path_4";
      public const string Cross_Building_9 = "Cross_Building_9";
      public const string Cross_Terminal_9 = "Cross_Terminal_9";
      public const string Cross_Connection_Group_9 = "Cross_Connection_Group_9";
      public const string Cross_Group_9_Path_1 = "Cross_Group_9_Path_1";
      public const string Cross_Group_9_Path_2 = "Cross_Group_9_Path_2";
      public const string Cross_Group_9_Path_3 = "Cross_Group_9_Path_3";
      public const string Cross_Group_9_Path_4 = "Cross_Group_9_Path_4";
      /// <summary>
      /// Block 10 is the last numbered cross block. An eleventh block would need seven new
      /// constants and seven new Fields entries placed before Segment_Number, or every later index
      /// would shift.
      /// </summary>
      public const string Cross_Building_10 = "Cross_Building_10";
      public const string Cross_Terminal_10 = "Cross_Terminal_10";
      public const string Cross_Connection_Group_10 = "Cross_Connection_Group_10";
      public const string Cross_Group_10_Path_1 = "Cross_Group_10_Path_1";
      public const string Cross_Group_10_Path_2 = "Cross_Group_10_Path_2";
      public const string Cross_Group_10_Path_3 = "Cross_Group_10_Path_3";
      public const string Cross_Group_10_Path_4 = "Cross_Group_10_Path_4";
      /// <summary>
      /// Nine segment columns follow the cross blocks: four named columns and then five numbered
      /// Segment_Miscellaneous columns.
      /// </summary>
      public const string Segment_Number = "Segment_Number";
      public const string Local_Circuit_ID = "Local_Circuit_ID";
      public const string Segment_Description = "Segment_Description";
      public const string DB_Gain = "DB_Gain";
      public const string Segment_Miscellaneous_1 = "Segment_Miscellaneous_1";
      public const string Segment_Miscellaneous_2 = "Segment_Miscellaneous_2";
      public const string Segment_Miscellaneous_3 = "Segment_Miscellaneous_3";
      public const string Segment_Miscellaneous_4 = "Segment_Miscellaneous_4";
      public const string Segment_Miscellaneous_5 = "Segment_Miscellaneous_5";
      /// <summary>
      /// The same three trailing identifiers as BulkImportCellPhone, in the same order, so those
      /// columns have the same names in both bulk-import tables.
      /// </summary>
      public const string BulkImportProjectGUID = "BulkImportProjectGUID";
      public const string BulkImportFileGUID = "BulkImportFileGUID";
      public const string ImportedRecordGUID = "ImportedRecordGUID";
    }
  }
}
