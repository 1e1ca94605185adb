/*
 * Describes the ConnectionGroupList view. Its rows hold a group's GUID, site, connection name and
 * type, bandwidth, twenty numbered miscellaneous strings, connection and path definitions, a
 * description, and a start and end path number. SchemaDef lists each column name as a constant,
 * and SchemaName returns each one bare or prefixed with "ConnectionGroupList.". DTOBasic maps a
 * row through NPoco Column attributes, and Query binds CommonQuery to it. A column name lives in
 * up to four literals (the constant, the method and the two attributes), which must stay equal.
 */
using System;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConnectionGroupList
{
    /// <summary>
    /// Holds the view name and thirty column names, one for each mapped property of DTOBasic and
    /// one for each Fn method of SchemaName. A column added to the view needs an entry in all
    /// three.
    /// </summary>
    public class SchemaDef
    {
        public const String TableOrViewName = "ConnectionGroupList";
        /// <summary>
        /// Start_Path and End_Path lead the list, ahead of GUID, in the same position their
        /// properties take in DTOBasic.
        /// </summary>
        public const String FdStartPath = "Start_Path";
        public const String FdEndPath = "End_Path";
        public const String FdGUID = "GUID";
        public const String FdSiteGUID = "SiteGUID";
        /// <summary>
        /// ConnectionGroupFillPercentageList's SchemaDef declares an equal Connection_Name literal.
        /// The two constants are separate, so each file must be edited on its own if the column is
        /// renamed.
        /// </summary>
        public const String FdConnectionName = "Connection_Name";
        public const String FdConnectionTypeGUID = "ConnectionTypeGUID";
        /// <summary>
        /// Bandwidth maps to a String, not a number, so any arithmetic on it needs the caller to
        /// parse it first.
        /// </summary>
        public const String FdBandwidth = "Bandwidth";
        /// <summary>
        /// The misc names are not contiguous. Numbers 1 to 5 come before the two definition columns
        /// and 6 to 20 after them, matching the property order in DTOBasic.
        /// </summary>
        public const String FdConnectionMisc1 = "Connection_Misc_1";
        public const String FdConnectionMisc2 = "Connection_Misc_2";
        public const String FdConnectionMisc3 = "Connection_Misc_3";
        public const String FdConnectionMisc4 = "Connection_Misc_4";
        public const String FdConnectionMisc5 = "Connection_Misc_5";
        public const String FdConnectionDefinition = "Connection_Definition";
        public const String FdPathDefinition = "Path_Definition";
        public const String FdConnectionMisc6 = "Connection_Misc_6";
        public const String FdConnectionMisc7 = "Connection_Misc_7";
        public const String FdConnectionMisc8 = "Connection_Misc_8";
        public const String FdConnectionMisc9 = "Connection_Misc_9";
        public const String FdConnectionMisc10 = "Connection_Misc_10";
        public const String FdConnectionMisc11 = "Connection_Misc_11";
        public const String FdConnectionMisc12 = "Connection_Misc_12";
        public const String FdConnectionMisc13 = "Connection_Misc_13";
        public const String FdConnectionMisc14 = "Connection_Misc_14";
        public const String FdConnectionMisc15 = "Connection_Misc_15";
        public const String FdConnectionMisc16 = "Connection_Misc_16";
        public const String FdConnectionMisc17 = "Connection_Misc_17";
        public const String FdConnectionMisc18 = "Connection_Misc_18";
        public const String FdConnectionMisc19 = "Connection_Misc_19";
        public const String FdConnectionMisc20 = "Connection_Misc_20";
        /// <summary>
        /// Connection_Group_Description comes last here, in SchemaName and in DTOBasic.
        /// </summary>
        public const String FdConnectionGroupDescription = "Connection_Group_Description";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns the same string as SchemaDef.TableOrViewName. Because it is an instance method,
        /// a SchemaName object is needed to call it.
        /// </summary>
        public String TableOrViewName()
        {
            return "ConnectionGroupList";
        }
        /// <summary>
        /// FnStartPath() returns "Start_Path". FnStartPath(true) returns
        /// "ConnectionGroupList.Start_Path", made by putting the view name and a dot before the
        /// bare name.
        /// </summary>
        public String FnStartPath(bool includeTableName = false)
        {
            String fName = "Start_Path";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnEndPath(bool includeTableName = false)
        {
            String fName = "End_Path";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// Pass true when another source in the same statement also has a GUID column, as
        /// ConnectionGroupFillPercentageList does. Otherwise the bare "GUID" would be ambiguous.
        /// </summary>
        public String FnGUID(bool includeTableName = false)
        {
            String fName = "GUID";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// Each method holds its own copy of the prefix literal rather than calling
        /// TableOrViewName, so a view rename must touch all thirty Fn methods as well as
        /// TableOrViewName.
        /// </summary>
        public String FnSiteGUID(bool includeTableName = false)
        {
            String fName = "SiteGUID";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// In a join with ConnectionGroupFillPercentageList, which has its own Connection_Name,
        /// pass true so that "ConnectionGroupList.Connection_Name" selects this view's column.
        /// </summary>
        public String FnConnectionName(bool includeTableName = false)
        {
            String fName = "Connection_Name";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// The Fn methods add no quoting or brackets. The result is exactly the bare name or the
        /// dot-joined one, here "ConnectionGroupList.ConnectionTypeGUID".
        /// </summary>
        public String FnConnectionTypeGUID(bool includeTableName = false)
        {
            String fName = "ConnectionTypeGUID";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnBandwidth(bool includeTableName = false)
        {
            String fName = "Bandwidth";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// FnConnectionMisc1(true) gives "ConnectionGroupList.Connection_Misc_1". The twenty
        /// numbered misc methods differ only in the number.
        /// </summary>
        public String FnConnectionMisc1(bool includeTableName = false)
        {
            String fName = "Connection_Misc_1";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc2(bool includeTableName = false)
        {
            String fName = "Connection_Misc_2";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc3(bool includeTableName = false)
        {
            String fName = "Connection_Misc_3";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc4(bool includeTableName = false)
        {
            String fName = "Connection_Misc_4";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc5(bool includeTableName = false)
        {
            String fName = "Connection_Misc_5";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// The methods follow the column list, so FnConnectionDefinition and FnPathDefinition sit
        /// between the fifth and sixth misc methods.
        /// </summary>
        public String FnConnectionDefinition(bool includeTableName = false)
        {
            String fName = "Connection_Definition";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// The returned names keep the view's underscore form, "Path_Definition", while the C#
        /// member names drop the underscores, so a name cannot be derived from the property name by
        /// text alone.
        /// </summary>
        public String FnPathDefinition(bool includeTableName = false)
        {
            String fName = "Path_Definition";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc6(bool includeTableName = false)
        {
            String fName = "Connection_Misc_6";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc7(bool includeTableName = false)
        {
            String fName = "Connection_Misc_7";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc8(bool includeTableName = false)
        {
            String fName = "Connection_Misc_8";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc9(bool includeTableName = false)
        {
            String fName = "Connection_Misc_9";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// From here on the number has two digits, so these names do not sort by text into numeric
        /// order. By ordinal comparison "Connection_Misc_10" comes before "Connection_Misc_2".
        /// </summary>
        public String FnConnectionMisc10(bool includeTableName = false)
        {
            String fName = "Connection_Misc_10";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc11(bool includeTableName = false)
        {
            String fName = "Connection_Misc_11";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc12(bool includeTableName = false)
        {
            String fName = "Connection_Misc_12";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc13(bool includeTableName = false)
        {
            String fName = "Connection_Misc_13";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc14(bool includeTableName = false)
        {
            String fName = "Connection_Misc_14";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc15(bool includeTableName = false)
        {
            String fName = "Connection_Misc_15";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc16(bool includeTableName = false)
        {
            String fName = "Connection_Misc_16";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc17(bool includeTableName = false)
        {
            String fName = "Connection_Misc_17";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc18(bool includeTableName = false)
        {
            String fName = "Connection_Misc_18";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        public String FnConnectionMisc19(bool includeTableName = false)
        {
            String fName = "Connection_Misc_19";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// Connection_Misc_20 is the highest numbered misc column. SchemaDef, SchemaName and
        /// DTOBasic each stop at 20.
        /// </summary>
        public String FnConnectionMisc20(bool includeTableName = false)
        {
            String fName = "Connection_Misc_20";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// Returns "Connection_Group_Description", or
        /// "ConnectionGroupList.Connection_Group_Description" when passed true.
        /// </summary>
        public String FnConnectionGroupDescription(bool includeTableName = false)
        {
            String fName = "Connection_Group_Description";
            if (includeTableName)
            {
                fName = "ConnectionGroupList." + fName;
            }
            return fName;
        }
    }

    /// <summary>
    /// ExplicitColumns limits NPoco to properties that carry Column, and TableName names the view
    /// it reads. The attributes from the aliased Reflection namespace repeat the same names and
    /// must be kept equal to them.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView("ConnectionGroupList")]
    [TableName("ConnectionGroupList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// StartPath and EndPath are Nullable&lt;Int32&gt;, so a missing number reads back as null.
        /// EndPath - StartPath with 10 and 1 gives 9, but with 10 and null gives null, so test
        /// HasValue first.
        /// </summary>
        [Column("Start_Path")]
        [Reflection.Column("Start_Path")]
        public Nullable<Int32> StartPath { get; set; }

        /// <summary>
        /// EndPath, like StartPath, is read from the view as it is. This class computes neither
        /// value and checks nothing between them.
        /// </summary>
        [Column("End_Path")]
        [Reflection.Column("End_Path")]
        public Nullable<Int32> EndPath { get; set; }

        /// <summary>
        /// A plain Guid, so unlike StartPath and EndPath it has no null state.
        /// </summary>
        [Column("GUID")]
        [Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Site connection should be at.
        /// [Unique.Site.GUID]
        /// </summary>
        [Column("SiteGUID")]
        [Reflection.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        /// <summary>
        /// User defined name for the connection, often uesd to identify primary and secondary.
        /// </summary>
        [Column("Connection_Name")]
        [Reflection.Column("Connection_Name")]
        public String ConnectionName { get; set; }

        /// <summary>
        /// [Unique.ConnectionType.GUID]
        /// </summary>
        [Column("ConnectionTypeGUID")]
        [Reflection.Column("ConnectionTypeGUID")]
        public Guid ConnectionTypeGUID { get; set; }

        /// <summary>
        /// Generic field for user to record bandwidth.
        /// </summary>
        [Column("Bandwidth")]
        [Reflection.Column("Bandwidth")]
        public String Bandwidth { get; set; }

        /// <summary>
        /// Miscellaneous field 1.
        /// </summary>
        [Column("Connection_Misc_1")]
        [Reflection.Column("Connection_Misc_1")]
        public String ConnectionMisc1 { get; set; }

        /// <summary>
        /// Miscellaneous field 2.
        /// </summary>
        [Column("Connection_Misc_2")]
        [Reflection.Column("Connection_Misc_2")]
        public String ConnectionMisc2 { get; set; }

        /// <summary>
        /// Miscellaneous field 3.
        /// </summary>
        [Column("Connection_Misc_3")]
        [Reflection.Column("Connection_Misc_3")]
        public String ConnectionMisc3 { get; set; }

        /// <summary>
        /// Miscellaneous field 4.
        /// </summary>
        [Column("Connection_Misc_4")]
        [Reflection.Column("Connection_Misc_4")]
        public String ConnectionMisc4 { get; set; }

        /// <summary>
        /// Miscellaneous field 5.
        /// </summary>
        [Column("Connection_Misc_5")]
        [Reflection.Column("Connection_Misc_5")]
        public String ConnectionMisc5 { get; set; }

        /// <summary>
        /// User generated definition of connection.
        /// </summary>
        [Column("Connection_Definition")]
        [Reflection.Column("Connection_Definition")]
        public String ConnectionDefinition { get; set; }

        /// <summary>
        /// User generated definition of paths.
        /// </summary>
        [Column("Path_Definition")]
        [Reflection.Column("Path_Definition")]
        public String PathDefinition { get; set; }

        /// <summary>
        /// Miscellaneous field 6.
        /// </summary>
        [Column("Connection_Misc_6")]
        [Reflection.Column("Connection_Misc_6")]
        public String ConnectionMisc6 { get; set; }

        /// <summary>
        /// Miscellaneous field 7.
        /// </summary>
        [Column("Connection_Misc_7")]
        [Reflection.Column("Connection_Misc_7")]
        public String ConnectionMisc7 { get; set; }

        /// <summary>
        /// Miscellaneous field 8.
        /// </summary>
        [Column("Connection_Misc_8")]
        [Reflection.Column("Connection_Misc_8")]
        public String ConnectionMisc8 { get; set; }

        /// <summary>
        /// Miscellaneous field 9.
        /// </summary>
        [Column("Connection_Misc_9")]
        [Reflection.Column("Connection_Misc_9")]
        public String ConnectionMisc9 { get; set; }

        /// <summary>
        /// Miscellaneous field 10.
        /// </summary>
        [Column("Connection_Misc_10")]
        [Reflection.Column("Connection_Misc_10")]
        public String ConnectionMisc10 { get; set; }

        /// <summary>
        /// Miscellaneous field 11.
        /// </summary>
        [Column("Connection_Misc_11")]
        [Reflection.Column("Connection_Misc_11")]
        public String ConnectionMisc11 { get; set; }

        /// <summary>
        /// Miscellaneous field 12.
        /// </summary>
        [Column("Connection_Misc_12")]
        [Reflection.Column("Connection_Misc_12")]
        public String ConnectionMisc12 { get; set; }

        /// <summary>
        /// Miscellaneous field 13.
        /// </summary>
        [Column("Connection_Misc_13")]
        [Reflection.Column("Connection_Misc_13")]
        public String ConnectionMisc13 { get; set; }

        /// <summary>
        /// Miscellaneous field 14.
        /// </summary>
        [Column("Connection_Misc_14")]
        [Reflection.Column("Connection_Misc_14")]
        public String ConnectionMisc14 { get; set; }

        /// <summary>
        /// Miscellaneous field 15.
        /// </summary>
        [Column("Connection_Misc_15")]
        [Reflection.Column("Connection_Misc_15")]
        public String ConnectionMisc15 { get; set; }

        /// <summary>
        /// Miscellaneous field 16.
        /// </summary>
        [Column("Connection_Misc_16")]
        [Reflection.Column("Connection_Misc_16")]
        public String ConnectionMisc16 { get; set; }

        /// <summary>
        /// Miscellaneous field 17.
        /// </summary>
        [Column("Connection_Misc_17")]
        [Reflection.Column("Connection_Misc_17")]
        public String ConnectionMisc17 { get; set; }

        /// <summary>
        /// Miscellaneous field 18.
        /// </summary>
        [Column("Connection_Misc_18")]
        [Reflection.Column("Connection_Misc_18")]
        public String ConnectionMisc18 { get; set; }

        /// <summary>
        /// Miscellaneous field 19.
        /// </summary>
        [Column("Connection_Misc_19")]
        [Reflection.Column("Connection_Misc_19")]
        public String ConnectionMisc19 { get; set; }

        /// <summary>
        /// Miscellaneous field 20.
        /// </summary>
        [Column("Connection_Misc_20")]
        [Reflection.Column("Connection_Misc_20")]
        public String ConnectionMisc20 { get; set; }

        /// <summary>
        /// description of connection group, this field exists so that we can create a docs folder structure
        /// </summary>
        [Column("Connection_Group_Description")]
        [Reflection.Column("Connection_Group_Description")]
        public String ConnectionGroupDescription { get; set; }

        /// <summary>
        /// Shallow copy. All thirty properties are Guid, Int32? or String, so the copy shares no
        /// mutable state with the original, and editing a misc string on one leaves the other
        /// unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            // The cast cannot fail, because MemberwiseClone returns an object of the same runtime
            // type as this, which is DTOBasic or a subclass of it.
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Query only closes CommonQuery over this DTOBasic, and its empty constructor adds no setup.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
    }
}
