/*
 * Describes the CircuitOnlyDetailList view in three forms: column names as compile-time constants,
 * methods that return those names with or without the view-name prefix, and a row class whose
 * properties are bound to the columns by attributes. SchemaDef's constants feed the attributes on
 * DTOBasic, because attribute arguments must be constants. SchemaName repeats the same literals
 * instead of reading SchemaDef, so a renamed or added column has to be changed in SchemaDef,
 * SchemaName and DTOBasic together. No state is shared: every member is a constant, a stateless
 * method or a per-instance property.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.CircuitOnlyDetailList
{
    /// <summary>
    /// Every column name of the view is held here as a const string, because the Column and
    /// TableName attributes on DTOBasic take these values and C# accepts only compile-time
    /// constants as attribute arguments. A const value is copied into each assembly that refers to
    /// it when that assembly is compiled, so code in another assembly sees a changed name only
    /// after it is rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The view name is also written as separate literals in SchemaName.TableOrViewName and in
        /// the prefix built by every SchemaName method. Changing it here alone would leave the
        /// qualified names pointing at a different object than the one DTOBasic is mapped to.
        /// </summary>
        public const string TableOrViewName = "CircuitOnlyDetailList";
        /// <summary>
        /// Backs DTOBasic.GUID, a non-nullable Guid, so a DTOBasic created in code rather than
        /// loaded holds Guid.Empty in this field until it is set.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// The column text uses underscores between words while the constant and property names
        /// drop them. For example, FdCircuitName and the CircuitName property both map to
        /// "Circuit_Name", so a column name cannot be read off a property name unchanged.
        /// </summary>
        public const string FdCircuitName = "Circuit_Name";
        public const string FdCircuitType = "Circuit_Type";
        /// <summary>
        /// Site and Organization_Name map to string properties, which can hold null. The
        /// GUID-valued SiteGUID and OrganizationGUID columns are separate entries at the end of
        /// this list, and nothing in this file ties a name column to its GUID column.
        /// </summary>
        public const string FdSite = "Site";
        public const string FdOrganizationName = "Organization_Name";
        /// <summary>
        /// Organization_Path is carried as plain text like the name columns. Any structure inside
        /// the value is left to whatever reads the property.
        /// </summary>
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdCircuitDescription = "Circuit_Description";
        /// <summary>
        /// This is the only plain numeric column. DTOBasic types it as short, so stored values must
        /// fit in -32768 to 32767.
        /// </summary>
        public const string FdDefaultNeededPaths = "Default_Needed_Paths";
        /// <summary>
        /// Both this column and Bandwidth are typed string on DTOBasic. Ordering them compares
        /// text, not numbers: "10" sorts before "9", so numeric ranking needs parsing first.
        /// </summary>
        public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
        public const string FdBandwidth = "Bandwidth";
        /// <summary>
        /// Circuit_Misc_1 through Circuit_Misc_40 are forty string columns numbered 1 to 40 without
        /// gaps. Each number matches one constant, one SchemaName method and one DTOBasic property,
        /// so a forty-first column means additions in all three classes.
        /// </summary>
        public const string FdCircuitMisc1 = "Circuit_Misc_1";
        public const string FdCircuitMisc2 = "Circuit_Misc_2";
        public const string FdCircuitMisc3 = "Circuit_Misc_3";
        public const string FdCircuitMisc4 = "Circuit_Misc_4";
        public const string FdCircuitMisc5 = "Circuit_Misc_5";
        public const string FdCircuitMisc6 = "Circuit_Misc_6";
        public const string FdCircuitMisc7 = "Circuit_Misc_7";
        public const string FdCircuitMisc8 = "Circuit_Misc_8";
        public const string FdCircuitMisc9 = "Circuit_Misc_9";
        public const string FdCircuitMisc10 = "Circuit_Misc_10";
        public const string FdCircuitMisc11 = "Circuit_Misc_11";
        public const string FdCircuitMisc12 = "Circuit_Misc_12";
        public const string FdCircuitMisc13 = "Circuit_Misc_13";
        public const string FdCircuitMisc14 = "Circuit_Misc_14";
        public const string FdCircuitMisc15 = "Circuit_Misc_15";
        public const string FdCircuitMisc16 = "Circuit_Misc_16";
        public const string FdCircuitMisc17 = "Circuit_Misc_17";
        public const string FdCircuitMisc18 = "Circuit_Misc_18";
        public const string FdCircuitMisc19 = "Circuit_Misc_19";
        /// <summary>
        /// FdCircuitMisc20 holds "Circuit_Misc_20"; the digits in the constant name and in the
        /// literal must agree, as nothing checks one against the other.
        /// </summary>
        public const string FdCircuitMisc20 = "Circuit_Misc_20";
        public const string FdCircuitMisc21 = "Circuit_Misc_21";
        public const string FdCircuitMisc22 = "Circuit_Misc_22";
        public const string FdCircuitMisc23 = "Circuit_Misc_23";
        public const string FdCircuitMisc24 = "Circuit_Misc_24";
        public const string FdCircuitMisc25 = "Circuit_Misc_25";
        public const string FdCircuitMisc26 = "Circuit_Misc_26";
        public const string FdCircuitMisc27 = "Circuit_Misc_27";
        public const string FdCircuitMisc28 = "Circuit_Misc_28";
        public const string FdCircuitMisc29 = "Circuit_Misc_29";
        public const string FdCircuitMisc30 = "Circuit_Misc_30";
        public const string FdCircuitMisc31 = "Circuit_Misc_31";
        public const string FdCircuitMisc32 = "Circuit_Misc_32";
        public const string FdCircuitMisc33 = "Circuit_Misc_33";
        public const string FdCircuitMisc34 = "Circuit_Misc_34";
        public const string FdCircuitMisc35 = "Circuit_Misc_35";
        public const string FdCircuitMisc36 = "Circuit_Misc_36";
        public const string FdCircuitMisc37 = "Circuit_Misc_37";
        public const string FdCircuitMisc38 = "Circuit_Misc_38";
        public const string FdCircuitMisc39 = "Circuit_Misc_39";
        /// <summary>
        /// The last misc column. Circuit_Misc_40 is the highest number mapped on DTOBasic, so a
        /// higher-numbered column in the view stays unread.
        /// </summary>
        public const string FdCircuitMisc40 = "Circuit_Misc_40";
        /// <summary>
        /// Notes is a free-text column mapped to string like the misc columns.
        /// </summary>
        public const string FdNotes = "Notes";
        /// <summary>
        /// Unlike the other multi-word names, SiteGUID and OrganizationGUID keep no underscore in
        /// their column text. So SiteGUID maps to "SiteGUID", while CircuitName maps to
        /// "Circuit_Name".
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        /// <summary>
        /// This is the only column DTOBasic maps to a nullable type, so it is the one field where
        /// an absent value is kept as null rather than a default.
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";
    }

    /// <summary>
    /// Gives the same column names as SchemaDef, returned as strings from instance methods. The
    /// class has no fields, so every instance behaves identically and one instance can serve any
    /// number of callers. Each method takes includeTableName, which defaults to false, and returns
    /// either the bare column name or the view name, a dot and the column name.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare view name with no schema or quoting. The value equals
        /// SchemaDef.TableOrViewName but is a separate literal, so the two must be kept in step by
        /// hand.
        /// </summary>
        public String TableOrViewName() { return "CircuitOnlyDetailList"; }

        /// <summary>
        /// FnGUID() returns "GUID" and FnGUID(true) returns "CircuitOnlyDetailList.GUID". Neither
        /// form is bracketed or quoted, so the text works in a query only while the view and column
        /// names stay plain identifiers.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            String lFieldName = "GUID";
            // Only a true argument adds the prefix. The prefix is always this view's own name, so
            // qualified names fit queries that refer to the view by that name, not by an alias.
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// FnCircuitName(true) returns "CircuitOnlyDetailList.Circuit_Name". The result uses the
        /// underscored column text, not the property name CircuitName.
        /// </summary>
        public String FnCircuitName(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Name";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitType(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Type";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// FnSite(true) returns "CircuitOnlyDetailList.Site"; false or no argument returns "Site".
        /// </summary>
        public String FnSite(Boolean includeTableName = false)
        {
            String lFieldName = "Site";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnOrganizationName(Boolean includeTableName = false)
        {
            String lFieldName = "Organization_Name";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnOrganizationPath(Boolean includeTableName = false)
        {
            String lFieldName = "Organization_Path";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitDescription(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Description";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// Returns only the column name. The short type that constrains this column's values
        /// belongs to DTOBasic.DefaultNeededPaths, not to this method.
        /// </summary>
        public String FnDefaultNeededPaths(Boolean includeTableName = false)
        {
            String lFieldName = "Default_Needed_Paths";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// Returns the underscored name "Trouble_Restoration_Priority", or the qualified form when
        /// includeTableName is true.
        /// </summary>
        public String FnTroubleRestorationPriority(Boolean includeTableName = false)
        {
            String lFieldName = "Trouble_Restoration_Priority";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnBandwidth(Boolean includeTableName = false)
        {
            String lFieldName = "Bandwidth";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// FnCircuitMisc1 through FnCircuitMisc40 differ only in the number inside the literal. A
        /// mistyped number would make a method return another column's name with no compile error,
        /// because nothing compares these literals with SchemaDef.
        /// </summary>
        public String FnCircuitMisc1(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_1";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc2(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_2";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc3(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_3";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc4(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_4";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc5(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_5";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc6(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_6";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc7(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_7";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc8(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_8";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc9(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_9";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc10(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_10";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc11(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_11";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc12(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_12";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc13(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_13";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc14(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_14";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc15(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_15";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc16(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_16";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc17(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_17";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc18(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_18";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc19(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_19";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// FnCircuitMisc20(false) returns "Circuit_Misc_20" and FnCircuitMisc20(true) returns
        /// "CircuitOnlyDetailList.Circuit_Misc_20".
        /// </summary>
        public String FnCircuitMisc20(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_20";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc21(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_21";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc22(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_22";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc23(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_23";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc24(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_24";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc25(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_25";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc26(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_26";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc27(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_27";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc28(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_28";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc29(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_29";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc30(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_30";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc31(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_31";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc32(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_32";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc33(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_33";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc34(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_34";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc35(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_35";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc36(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_36";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc37(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_37";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc38(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_38";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        public String FnCircuitMisc39(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_39";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// This is the last misc method; there is none beyond Circuit_Misc_40.
        /// </summary>
        public String FnCircuitMisc40(Boolean includeTableName = false)
        {
            String lFieldName = "Circuit_Misc_40";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// FnNotes() returns "Notes", the free-text column that DTOBasic maps to a string.
        /// </summary>
        public String FnNotes(Boolean includeTableName = false)
        {
            String lFieldName = "Notes";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// FnSiteGUID(true) returns "CircuitOnlyDetailList.SiteGUID", with no underscore inside the
        /// column part.
        /// </summary>
        public String FnSiteGUID(Boolean includeTableName = false)
        {
            String lFieldName = "SiteGUID";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
        /// <summary>
        /// This is the last name method. A column added to the view needs a matching method here as
        /// well as a constant in SchemaDef and a property on DTOBasic.
        /// </summary>
        public String FnOrganizationGUID(Boolean includeTableName = false)
        {
            String lFieldName = "OrganizationGUID";
            if (includeTableName == true) { lFieldName = "CircuitOnlyDetailList." + lFieldName; }
            return lFieldName;
        }
    }

    /// <summary>
    /// Holds one row of the view. Its table attributes both take SchemaDef.TableOrViewName, so the
    /// project's reflection layer and the NPoco layer resolve the same view. Under NPoco's
    /// ExplicitColumns convention, only properties marked with that library's Column attribute are
    /// mapped, so a property added without it is skipped by that mapper. Every property type is a
    /// string, short, Guid or Guid?, all of which the runtime can serialize, as Serializable
    /// requires.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Each property carries two Column attributes, one from the project's reflection utilities
        /// and one from NPoco, both naming the same SchemaDef constant. Dropping one attribute, or
        /// pointing them at different constants, would make the two layers bind the property
        /// differently.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public System.Guid GUID { set; get; }

        /// <summary>
        /// CircuitName is a string and can be null. Code that reads it without checking needs the
        /// row to have a value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitName)]
        public string CircuitName { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitType)]
        public string CircuitType { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSite)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
        public string Site { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
        public string OrganizationName { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationPath)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationPath)]
        public string OrganizationPath { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitDescription)]
        public string CircuitDescription { set; get; }

        /// <summary>
        /// A new DTOBasic holds 0 here until it is set, which is indistinguishable from a stored
        /// zero. A value outside the short range cannot be held in this property.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDefaultNeededPaths)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDefaultNeededPaths)]
        public short DefaultNeededPaths { set; get; }

        /// <summary>
        /// Held as text, so comparisons between rows are ordinal or culture string comparisons, not
        /// numeric ones.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTroubleRestorationPriority)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdTroubleRestorationPriority)]
        public string TroubleRestorationPriority { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBandwidth)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBandwidth)]
        public string Bandwidth { set; get; }

        /// <summary>
        /// CircuitMisc1 through CircuitMisc40 each pair the two Column attributes with the constant
        /// of the same number. For example, CircuitMisc1 is bound to "Circuit_Misc_1".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc1)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc1)]
        public string CircuitMisc1 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc2)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc2)]
        public string CircuitMisc2 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc3)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc3)]
        public string CircuitMisc3 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc4)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc4)]
        public string CircuitMisc4 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc5)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc5)]
        public string CircuitMisc5 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc6)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc6)]
        public string CircuitMisc6 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc7)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc7)]
        public string CircuitMisc7 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc8)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc8)]
        public string CircuitMisc8 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc9)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc9)]
        public string CircuitMisc9 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc10)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc10)]
        public string CircuitMisc10 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc11)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc11)]
        public string CircuitMisc11 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc12)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc12)]
        public string CircuitMisc12 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc13)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc13)]
        public string CircuitMisc13 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc14)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc14)]
        public string CircuitMisc14 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc15)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc15)]
        public string CircuitMisc15 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc16)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc16)]
        public string CircuitMisc16 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc17)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc17)]
        public string CircuitMisc17 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc18)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc18)]
        public string CircuitMisc18 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc19)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc19)]
        public string CircuitMisc19 { set; get; }

        /// <summary>
        /// CircuitMisc20 maps to "Circuit_Misc_20" through FdCircuitMisc20. A mismatched constant
        /// here would swap data between two misc properties silently.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc20)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc20)]
        public string CircuitMisc20 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc21)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc21)]
        public string CircuitMisc21 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc22)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc22)]
        public string CircuitMisc22 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc23)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc23)]
        public string CircuitMisc23 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc24)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc24)]
        public string CircuitMisc24 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc25)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc25)]
        public string CircuitMisc25 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc26)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc26)]
        public string CircuitMisc26 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc27)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc27)]
        public string CircuitMisc27 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc28)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc28)]
        public string CircuitMisc28 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc29)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc29)]
        public string CircuitMisc29 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc30)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc30)]
        public string CircuitMisc30 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc31)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc31)]
        public string CircuitMisc31 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc32)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc32)]
        public string CircuitMisc32 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc33)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc33)]
        public string CircuitMisc33 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc34)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc34)]
        public string CircuitMisc34 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc35)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc35)]
        public string CircuitMisc35 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc36)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc36)]
        public string CircuitMisc36 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc37)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc37)]
        public string CircuitMisc37 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc38)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc38)]
        public string CircuitMisc38 { set; get; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc39)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc39)]
        public string CircuitMisc39 { set; get; }

        /// <summary>
        /// This is the last misc property, bound to "Circuit_Misc_40".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCircuitMisc40)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCircuitMisc40)]
        public string CircuitMisc40 { set; get; }

        /// <summary>
        /// Notes maps to the free-text column of the same name and can be null like the other
        /// string properties.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNotes)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNotes)]
        public string Notes { set; get; }

        /// <summary>
        /// SiteGUID is non-nullable, so a DTOBasic created in code holds Guid.Empty here until it
        /// is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID)]
        public System.Guid SiteGUID { set; get; }

        /// <summary>
        /// This is the only Guid property that can represent "no value". Reading .Value while it is
        /// null throws InvalidOperationException, so callers check HasValue or use
        /// GetValueOrDefault first.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID)]
        public System.Nullable<System.Guid> OrganizationGUID { set; get; }


        /// <summary>
        /// MemberwiseClone makes a shallow copy of every property. Every property is a string, a
        /// short, a Guid or a Guid?, which are immutable or value types, so changing a property on
        /// the copy leaves the original unchanged. For example, setting copy.Notes = "x" does not
        /// alter the source object's Notes. A mutable reference-type property added later would be
        /// shared by both objects.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone returns object, hence the cast. The clone has the same runtime type
            // as this instance, so the cast cannot fail.
            var newVar = (DTOBasic)this.MemberwiseClone();
            return newVar;
        }
    }


    /// <summary>
    /// This is an empty subclass, so all query behaviour comes from CommonQuery with DTOBasic as
    /// its row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic> { }
}
