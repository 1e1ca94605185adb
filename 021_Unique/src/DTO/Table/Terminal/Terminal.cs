/*
 * Maps the Terminal table. SchemaName supplies each column name, bare or prefixed with
 * "Terminal.", DTOBasic carries the column attributes read by the local reflection layer and by
 * NPoco, Compare.IsMatch checks every column, and Query.GetHelper returns a query helper typed on
 * DTOBasic and SchemaName. There is no SchemaDef class here, so column names are reachable only
 * through SchemaName methods or the attributes. Rows are keyed by the pair BuildingGUID and
 * Terminal_Name, while GUID is an ordinary mapped column. Adding a column means adding a
 * SchemaName method, a property with both Column attributes, and an IsMatch line.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.Terminal
{
    /// <summary>
    /// No member is static, so callers need an instance, which the InstanceTableQuery helper is
    /// typed on.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "Terminal"; }
        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "Terminal.GUID"; every method below follows
        /// the same pattern with its own column.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string field = "GUID"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnBuildingGUID(bool includeTableName = false) { string field = "BuildingGUID"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnSort(bool includeTableName = false) { string field = "Sort"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalName(bool includeTableName = false) { string field = "Terminal_Name"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalID(bool includeTableName = false) { string field = "Terminal_ID"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalTypeGUID(bool includeTableName = false) { string field = "TerminalTypeGUID"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalDescription(bool includeTableName = false) { string field = "Terminal_Description"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnFloor(bool includeTableName = false) { string field = "Floor"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnRoom(bool includeTableName = false) { string field = "Room"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnLatitude(bool includeTableName = false) { string field = "Latitude"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnLongitude(bool includeTableName = false) { string field = "Longitude"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnElevation(bool includeTableName = false) { string field = "Elevation"; if (includeTableName) field = "Terminal." + field; return field; }
        /// <summary>
        /// The seventeen misc columns follow one scheme: FnTerminalMiscN returns "Terminal_Misc_N"
        /// with no zero padding, so FnTerminalMisc10 returns "Terminal_Misc_10".
        /// </summary>
        public string FnTerminalMisc1(bool includeTableName = false) { string field = "Terminal_Misc_1"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc2(bool includeTableName = false) { string field = "Terminal_Misc_2"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc3(bool includeTableName = false) { string field = "Terminal_Misc_3"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc4(bool includeTableName = false) { string field = "Terminal_Misc_4"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc5(bool includeTableName = false) { string field = "Terminal_Misc_5"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc6(bool includeTableName = false) { string field = "Terminal_Misc_6"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc7(bool includeTableName = false) { string field = "Terminal_Misc_7"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc8(bool includeTableName = false) { string field = "Terminal_Misc_8"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc9(bool includeTableName = false) { string field = "Terminal_Misc_9"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc10(bool includeTableName = false) { string field = "Terminal_Misc_10"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc11(bool includeTableName = false) { string field = "Terminal_Misc_11"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc12(bool includeTableName = false) { string field = "Terminal_Misc_12"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc13(bool includeTableName = false) { string field = "Terminal_Misc_13"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc14(bool includeTableName = false) { string field = "Terminal_Misc_14"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc15(bool includeTableName = false) { string field = "Terminal_Misc_15"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc16(bool includeTableName = false) { string field = "Terminal_Misc_16"; if (includeTableName) field = "Terminal." + field; return field; }
        public string FnTerminalMisc17(bool includeTableName = false) { string field = "Terminal_Misc_17"; if (includeTableName) field = "Terminal." + field; return field; }
        /// <summary>
        /// Notes is the last column here, and IsMatch also compares it last.
        /// </summary>
        public string FnNotes(bool includeTableName = false) { string field = "Notes"; if (includeTableName) field = "Terminal." + field; return field; }
    }

    [Serializable]
    [TableOrView("Terminal")]
    [NPoco.TableName("Terminal"), NPoco.PrimaryKey("BuildingGUID,Terminal_Name"), NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Satisfies GUIDField, although it is not the row's key; it carries no [PrimaryKey] mark.
        /// </summary>
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// First half of the composite key, so terminal names are distinguished per BuildingGUID
        /// rather than across the whole table.
        /// </summary>
        [PrimaryKey]
        [Column("BuildingGUID")]
        [NPoco.Column("BuildingGUID")]
        public Guid BuildingGUID { get; set; }
        [Column("Sort")]
        [NPoco.Column("Sort")]
        public int? Sort { get; set; }
        /// <summary>
        /// Second half of the composite key; IsMatch compares it by value and case, so "T1" and
        /// "t1" do not match.
        /// </summary>
        [PrimaryKey]
        [Column("Terminal_Name")]
        [NPoco.Column("Terminal_Name")]
        public String TerminalName { get; set; }
        [Column("Terminal_ID")]
        [NPoco.Column("Terminal_ID")]
        public String TerminalID { get; set; }
        /// <summary>
        /// Nullable, unlike the key Guids, so a terminal can have no type at all.
        /// </summary>
        [Column("TerminalTypeGUID")]
        [NPoco.Column("TerminalTypeGUID")]
        public Guid? TerminalTypeGUID { get; set; }
        [Column("Terminal_Description")]
        [NPoco.Column("Terminal_Description")]
        public String TerminalDescription { get; set; }
        [Column("Floor")]
        [NPoco.Column("Floor")]
        public String Floor { get; set; }
        [Column("Room")]
        [NPoco.Column("Room")]
        public String Room { get; set; }
        /// <summary>
        /// Latitude, Longitude and Elevation are nullable doubles compared with != in IsMatch: two
        /// nulls match, null and 0.0 do not, and a NaN never matches, not even another NaN.
        /// </summary>
        [Column("Latitude")]
        [NPoco.Column("Latitude")]
        public Double? Latitude { get; set; }
        [Column("Longitude")]
        [NPoco.Column("Longitude")]
        public Double? Longitude { get; set; }
        [Column("Elevation")]
        [NPoco.Column("Elevation")]
        public Double? Elevation { get; set; }
        [Column("Terminal_Misc_1")]
        [NPoco.Column("Terminal_Misc_1")]
        public String TerminalMisc1 { get; set; }
        [Column("Terminal_Misc_2")]
        [NPoco.Column("Terminal_Misc_2")]
        public String TerminalMisc2 { get; set; }
        [Column("Terminal_Misc_3")]
        [NPoco.Column("Terminal_Misc_3")]
        public String TerminalMisc3 { get; set; }
        [Column("Terminal_Misc_4")]
        [NPoco.Column("Terminal_Misc_4")]
        public String TerminalMisc4 { get; set; }
        [Column("Terminal_Misc_5")]
        [NPoco.Column("Terminal_Misc_5")]
        public String TerminalMisc5 { get; set; }
        [Column("Terminal_Misc_6")]
        [NPoco.Column("Terminal_Misc_6")]
        public String TerminalMisc6 { get; set; }
        [Column("Terminal_Misc_7")]
        [NPoco.Column("Terminal_Misc_7")]
        public String TerminalMisc7 { get; set; }
        [Column("Terminal_Misc_8")]
        [NPoco.Column("Terminal_Misc_8")]
        public String TerminalMisc8 { get; set; }
        [Column("Terminal_Misc_9")]
        [NPoco.Column("Terminal_Misc_9")]
        public String TerminalMisc9 { get; set; }
        [Column("Terminal_Misc_10")]
        [NPoco.Column("Terminal_Misc_10")]
        public String TerminalMisc10 { get; set; }
        [Column("Terminal_Misc_11")]
        [NPoco.Column("Terminal_Misc_11")]
        public String TerminalMisc11 { get; set; }
        [Column("Terminal_Misc_12")]
        [NPoco.Column("Terminal_Misc_12")]
        public String TerminalMisc12 { get; set; }
        [Column("Terminal_Misc_13")]
        [NPoco.Column("Terminal_Misc_13")]
        public String TerminalMisc13 { get; set; }
        [Column("Terminal_Misc_14")]
        [NPoco.Column("Terminal_Misc_14")]
        public String TerminalMisc14 { get; set; }
        [Column("Terminal_Misc_15")]
        [NPoco.Column("Terminal_Misc_15")]
        public String TerminalMisc15 { get; set; }
        [Column("Terminal_Misc_16")]
        [NPoco.Column("Terminal_Misc_16")]
        public String TerminalMisc16 { get; set; }
        [Column("Terminal_Misc_17")]
        [NPoco.Column("Terminal_Misc_17")]
        public String TerminalMisc17 { get; set; }
        [Column("Notes")]
        [NPoco.Column("Notes")]
        public String Notes { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone; all properties are value types, nullable value types
        /// or immutable strings, so edits to the copy leave the original unchanged.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }

    public class Compare
    {
        /// <summary>
        /// Walks all thirty properties in declaration order, twelve named ones, seventeen misc
        /// columns and Notes, and returns false at the first difference. A null first or second
        /// argument throws NullReferenceException.
        /// </summary>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.BuildingGUID != second.BuildingGUID) return false;
            if (first.Sort != second.Sort) return false;
            if (first.TerminalName != second.TerminalName) return false;
            if (first.TerminalID != second.TerminalID) return false;
            if (first.TerminalTypeGUID != second.TerminalTypeGUID) return false;
            if (first.TerminalDescription != second.TerminalDescription) return false;
            if (first.Floor != second.Floor) return false;
            if (first.Room != second.Room) return false;
            if (first.Latitude != second.Latitude) return false;
            if (first.Longitude != second.Longitude) return false;
            if (first.Elevation != second.Elevation) return false;
            // A property added to DTOBasic is not compared until a line for it is added to this
            // list.
            if (first.TerminalMisc1 != second.TerminalMisc1) return false;
            if (first.TerminalMisc2 != second.TerminalMisc2) return false;
            if (first.TerminalMisc3 != second.TerminalMisc3) return false;
            if (first.TerminalMisc4 != second.TerminalMisc4) return false;
            if (first.TerminalMisc5 != second.TerminalMisc5) return false;
            if (first.TerminalMisc6 != second.TerminalMisc6) return false;
            if (first.TerminalMisc7 != second.TerminalMisc7) return false;
            if (first.TerminalMisc8 != second.TerminalMisc8) return false;
            if (first.TerminalMisc9 != second.TerminalMisc9) return false;
            if (first.TerminalMisc10 != second.TerminalMisc10) return false;
            if (first.TerminalMisc11 != second.TerminalMisc11) return false;
            if (first.TerminalMisc12 != second.TerminalMisc12) return false;
            if (first.TerminalMisc13 != second.TerminalMisc13) return false;
            if (first.TerminalMisc14 != second.TerminalMisc14) return false;
            if (first.TerminalMisc15 != second.TerminalMisc15) return false;
            if (first.TerminalMisc16 != second.TerminalMisc16) return false;
            if (first.TerminalMisc17 != second.TerminalMisc17) return false;
            if (first.Notes != second.Notes) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Obtains a querying helper here for the sake of brevity
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // A new helper is built on each call, so no helper state is carried between callers.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
