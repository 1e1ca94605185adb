/*
 * Maps rows of several database tables to plain objects and supplies the column names used to
 * query them. Each table has its own namespace. In it, SchemaDef holds column names as constants,
 * SchemaName returns them bare or prefixed with the table name, DTOBasic carries one row with
 * attributes that name each column for two mapping layers, Compare checks two rows field by field,
 * and Query hands out a helper typed with that namespace's DTOBasic and SchemaName. Where a
 * DTOBasic uses SchemaDef constants, one edit to a constant changes both the attributes and the
 * SchemaName output. SchemaName and Compare hold no fields, so their methods can be called in any
 * order.
 */
using System;

namespace Unique.DTO.Table.StandardSetTemplateButtonFeature
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Row type for StandardSetTemplateButtonFeature. Unlike the later DTOs, every table and column
    /// name in its attributes is written as a string literal. Renaming a column means editing both
    /// the Reflection and the NPoco Column attribute of that property, and renaming the table means
    /// editing both TableOrView and TableName.
    /// </summary>
    [Serializable]
    [TableOrView("StandardSetTemplateButtonFeature")]
    [TableName("StandardSetTemplateButtonFeature")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField // table StandardSetTemplateButtonFeature
    {
        /// <summary>
        /// The key is declared twice: by this Reflection PrimaryKey marker and by NPoco
        /// PrimaryKey("GUID") on the class. When the key column changes, keep both pointing at the
        /// same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column(name: "GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Guid is a value type, so an unset property holds Guid.Empty rather than null. IsMatch
        /// treats two Guid.Empty values as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateGUID")]
        [Unique.Lib.NPoco.Column(name: "StandardSetTemplateGUID")]
        public Guid StandardSetTemplateGUID { get; set; }

        /// <summary>
        /// Nullable, unlike StandardSetTemplateGUID. In IsMatch, null equals only another null and
        /// differs from every Guid, including Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateButtonGUID")]
        [Unique.Lib.NPoco.Column(name: "StandardSetTemplateButtonGUID")]
        public Guid? StandardSetTemplateButtonGUID { get; set; }

        /// <summary>
        /// Non-nullable like StandardSetTemplateGUID, so a new DTOBasic starts with Guid.Empty here
        /// until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchFeatureCodeGUID")]
        [Unique.Lib.NPoco.Column(name: "SwitchFeatureCodeGUID")]
        public Guid SwitchFeatureCodeGUID { get; set; }

        /// <summary>
        /// The property name drops the underscores of Switch_Feature_Text. The attributes, not the
        /// property name, carry the database column name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Switch_Feature_Text")]
        [Unique.Lib.NPoco.Column(name: "Switch_Feature_Text")]
        public string SwitchFeatureText { get; set; }

        /// <summary>
        /// Nullable position. IsMatch treats null and 0 as different, because the lifted int?
        /// comparison reports equal only when both are null or both hold the same number.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Feature_Position")]
        [Unique.Lib.NPoco.Column(name: "Feature_Position")]
        public int? FeaturePosition { get; set; }

        /// <summary>
        /// Shallow copy through MemberwiseClone. Every property is a value type, a nullable value
        /// type or an immutable string, so assigning to the copy's properties never changes the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// Field-by-field equality for StandardSetTemplateButtonFeature rows, kept separate from the
    /// DTO so DTOBasic itself keeps reference equality.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Checks the six properties in declaration order, returns false at the first difference
        /// and true only when all match. Both arguments are dereferenced without a check, so a null
        /// argument throws NullReferenceException. Strings compare by ordinal value, so "Mute" and
        /// "mute" differ, and null differs from "".
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            else if (first.StandardSetTemplateGUID != second.StandardSetTemplateGUID)
                return false;
            else if (first.StandardSetTemplateButtonGUID != second.StandardSetTemplateButtonGUID)
                return false;
            else if (first.SwitchFeatureCodeGUID != second.SwitchFeatureCodeGUID)
                return false;
            else if (first.SwitchFeatureText != second.SwitchFeatureText)
                return false;
            else if (first.FeaturePosition != second.FeaturePosition)
                return false;
            else
                return true;
        }
    }
}

namespace Unique.DTO.Table.StandardSetTemplateButton
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Column names of StandardSetTemplateButton, used by the attributes on DTOBasic below and by
    /// SchemaName. Because they are const, assemblies that use them embed the values at compile
    /// time and must be recompiled to see a change.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Used as the NPoco TableName of DTOBasic and as the prefix in every SchemaName method of
        /// this table.
        /// </summary>
        public const string TableOrViewName = "StandardSetTemplateButton";
        public const string FdGUID = "GUID";
        public const string FdIsPrimary = "Is_Primary";
        public const string FdButtonNumber = "Button_Number";
        public const string FdButtonType = "Button_Type";
        public const string FdButtonChannel = "Button_Channel";
        public const string FdExpansionGroupNumber = "Expansion_Group_Number";
        public const string FdStandardSetTemplateGUID = "StandardSetTemplateGUID";
        /// <summary>
        /// Version column name. DTOBasic maps it through VersionColumn rather than an NPoco Column
        /// attribute.
        /// </summary>
        public const string FdVersionStamp = "VersionStamp";
    }

    /// <summary>
    /// Each method returns a column name, optionally qualified with the table name. The class has
    /// no fields, so every instance gives the same results.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// A method rather than a constant, so code that holds only a SchemaName instance can still
        /// read the table name.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With includeTableName false this returns "GUID". With true it prepends the table name
        /// and a dot, giving "StandardSetTemplateButton.GUID". No brackets or quotes are added
        /// around either part.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnIsPrimary(bool includeTableName = false)
        {
            string ret = SchemaDef.FdIsPrimary;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// Example: FnButtonNumber() yields "Button_Number", and FnButtonNumber(true) yields
        /// "StandardSetTemplateButton.Button_Number".
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string ret = SchemaDef.FdButtonNumber;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnButtonType(bool includeTableName = false)
        {
            string ret = SchemaDef.FdButtonType;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// Same pattern. FnButtonChannel(true) gives "StandardSetTemplateButton.Button_Channel".
        /// </summary>
        public string FnButtonChannel(bool includeTableName = false)
        {
            string ret = SchemaDef.FdButtonChannel;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnExpansionGroupNumber(bool includeTableName = false)
        {
            string ret = SchemaDef.FdExpansionGroupNumber;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnStandardSetTemplateGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardSetTemplateGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// Returns the version column name with the same optional prefix as the other methods,
        /// although DTOBasic does not map this column through an NPoco Column attribute.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false)
        {
            string ret = SchemaDef.FdVersionStamp;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }

    }
}

namespace Unique.DTO.Table.StandardSetTemplateButton
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Row of StandardSetTemplateButton. Seven properties are mapped with paired Column attributes.
    /// VersionStamp is mapped through VersionColumn instead, and Compare leaves it out.
    /// </summary>
    [Serializable]
    [TableOrView("StandardSetTemplateButton")]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Non-nullable bool, so a new DTOBasic starts as false. IsMatch compares it directly.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdIsPrimary)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdIsPrimary)]
        public bool IsPrimary { get; set; }

        /// <summary>
        /// Nullable short. IsMatch treats null and 0 as different values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdButtonNumber)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdButtonNumber)]
        public short? ButtonNumber { get; set; }

        /// <summary>
        /// Non-nullable byte, so it holds 0 to 255 and defaults to 0 on a new DTOBasic.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdButtonType)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdButtonType)]
        public byte ButtonType { get; set; }

        /// <summary>
        /// Nullable int. Like ExpansionGroupNumber, it can be null independently of the other
        /// columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdButtonChannel)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdButtonChannel)]
        public int? ButtonChannel { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExpansionGroupNumber)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdExpansionGroupNumber)]
        public int? ExpansionGroupNumber { get; set; }

        /// <summary>
        /// Non-nullable, so it reads as Guid.Empty until assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardSetTemplateGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardSetTemplateGUID)]
        public Guid StandardSetTemplateGUID { get; set; }

        /// <summary>
        /// The version column has a Reflection Column attribute but no NPoco Column attribute.
        /// NPoco sees it through VersionColumn with the RowVersion kind, and it is also flagged
        /// NotUpdateable. IsMatch does not compare it, so two rows that differ only in VersionStamp
        /// count as a match.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdVersionStamp)]
        [NotUpdateable]
        [VersionColumn(SchemaDef.FdVersionStamp, VersionColumnType.RowVersion)]
        public long VersionStamp { get; set; }

        /// <summary>
        /// MemberwiseClone also copies VersionStamp, so a copy carries the version value of the row
        /// it was taken from.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// Equality for StandardSetTemplateButton rows over every mapped column except VersionStamp.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Compares seven of the eight properties in declaration order and stops at the first
        /// difference. Example: two rows with the same GUID and IsPrimary but ButtonNumber 3 and
        /// null return false at the third test. Null arguments throw NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            else if (first.IsPrimary != second.IsPrimary)
                return false;
            else if (first.ButtonNumber != second.ButtonNumber)
                return false;
            else if (first.ButtonType != second.ButtonType)
                return false;
            else if (first.ButtonChannel != second.ButtonChannel)
                return false;
            else if (first.ExpansionGroupNumber != second.ExpansionGroupNumber)
                return false;
            else if (first.StandardSetTemplateGUID != second.StandardSetTemplateGUID)
                return false;
            else
                return true;
        }
    }
}

namespace Unique.DTO.Table.StandardSetTemplateButton
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    /// <summary>
    /// Query type for StandardSetTemplateButton, inheriting CommonTableQuery over this namespace's
    /// DTOBasic.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new InstanceTableQuery typed with this namespace's DTOBasic and
        /// SchemaName, so no helper instance is shared between callers.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.StandardSetTemplateButtonFeature
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    /// <summary>
    /// Query type for StandardSetTemplateButtonFeature rows.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on every call. The names DTOBasic and SchemaName resolve through the
        /// enclosing namespace, so this helper is bound to the StandardSetTemplateButtonFeature
        /// types, not to the same-named StandardSetTemplateButton ones.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.StandardSetCALTETIXStationAssoc
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Column names for StandardSetCALTETIXStationAssoc. They are const, so dependents need a rebuild
    /// after a change.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Also the prefix used by every SchemaName method below, as in
        /// "StandardSetCALTETIXStationAssoc.SwitchGUID".
        /// </summary>
        public const string TableOrViewName = "StandardSetCALTETIXStationAssoc";
        public const string FdGUID = "GUID";
        public const string FdStandardSetDeviceGUID = "StandardSetDeviceGUID";
        public const string FdCALTETIXStationGUID = "CALTETIXStationGUID";
        public const string FdCALTETIXStationID = "CALTETIXStationID";
        public const string FdSwitchGUID = "SwitchGUID";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns the same constant that the Fn methods use as a prefix, so table name and
        /// qualified column names always agree.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Qualifies with a plain dot when includeTableName is true, e.g.
        /// "StandardSetCALTETIXStationAssoc.GUID". The other Fn methods here work the same way.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnStandardSetDeviceGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardSetDeviceGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnCALTETIXStationGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdCALTETIXStationGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnCALTETIXStationID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdCALTETIXStationID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// FnSwitchGUID() yields "SwitchGUID", and FnSwitchGUID(true) yields
        /// "StandardSetCALTETIXStationAssoc.SwitchGUID".
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdSwitchGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }

    }
}

namespace Unique.DTO.Table.StandardSetCALTETIXStationAssoc
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;


    /// <summary>
    /// Row of StandardSetCALTETIXStationAssoc. As with the other tables, TableOrView holds a literal
    /// name that must agree with SchemaDef.TableOrViewName.
    /// </summary>
    [Serializable]
    [TableOrView("StandardSetCALTETIXStationAssoc")]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        /// <summary>
        /// The key column. The class-level NPoco PrimaryKey uses the same SchemaDef.FdGUID
        /// constant, so the two declarations cannot drift apart.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Non-nullable Guid. A new DTOBasic holds Guid.Empty here until assigned, and IsMatch
        /// treats two Guid.Empty values as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardSetDeviceGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardSetDeviceGUID)]
        public Guid StandardSetDeviceGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXStationGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdCALTETIXStationGUID)]
        public Guid CALTETIXStationGUID { get; set; }

        /// <summary>
        /// String column stored alongside CALTETIXStationGUID. IsMatch checks both, so they can disagree
        /// without the comparison hiding it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCALTETIXStationID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdCALTETIXStationID)]
        public string CALTETIXStationID { get; set; }

        /// <summary>
        /// Non-nullable like the other Guid columns of this table, so none of the row's Guid
        /// columns can hold null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// Shallow copy. The only reference-typed property is the immutable string
        /// CALTETIXStationID, so the copy and the original can be changed independently.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Equality over all five columns. Arguments must be non-null. CALTETIXStationID compares
        /// case-sensitively, and null differs from empty.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // The Guid columns are checked first, so the string comparison on CALTETIXStationID
            // runs only when the first three Guids already agree.
            if (first.GUID != second.GUID)
                return false;
            else if (first.StandardSetDeviceGUID != second.StandardSetDeviceGUID)
                return false;
            else if (first.CALTETIXStationGUID != second.CALTETIXStationGUID)
                return false;
            else if (first.CALTETIXStationID != second.CALTETIXStationID)
                return false;
            else if (first.SwitchGUID != second.SwitchGUID)
                return false;
            else
                return true;
        }
    }
}

namespace Unique.DTO.Table.StandardSetCALTETIXStationAssoc
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    /// <summary>
    /// Query entry point for StandardSetCALTETIXStationAssoc rows.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper per call, bound through namespace lookup to this table's DTOBasic
        /// and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.StandardReportType
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Column names of StandardReportType: only the key and one text column.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardReportType";
        public const string FdGUID = "GUID";
        /// <summary>
        /// The column is named Standard_Report_Type, the table name with underscores. It maps to
        /// the property StandardReportType on DTOBasic.
        /// </summary>
        public const string FdStandardReportType = "Standard_Report_Type";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// FnStandardReportType(true) yields "StandardReportType.Standard_Report_Type", and with no
        /// argument just "Standard_Report_Type".
        /// </summary>
        public string FnStandardReportType(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardReportType;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }

    }
}

namespace Unique.DTO.Table.StandardReportType
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;


    /// <summary>
    /// Row of StandardReportType, with a Guid key and one string column.
    /// </summary>
    [Serializable]
    [TableOrView("StandardReportType")]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// The string may be null. IsMatch treats null, "" and any other text as three different
        /// values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardReportType)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardReportType)]
        public string StandardReportType { get; set; }

        /// <summary>
        /// Shallow copy. Both properties are a Guid or a string, so the copy is independent of the
        /// original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        /// <summary>
        /// Two checks, in order: GUID, then the text. Example: the same GUID with "Daily" and
        /// "daily" returns false, because string inequality is ordinal and case-sensitive. A null
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            else if (first.StandardReportType != second.StandardReportType)
                return false;
            else
                return true;
        }
    }
}

namespace Unique.DTO.Table.StandardReportType
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A new helper on each call, typed with the StandardReportType DTOBasic and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.StandardReportSearch
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Column names of StandardReportSearch: key, a Guid reference column, three named search
    /// columns and five numbered miscellaneous columns.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardReportSearch";
        public const string FdGUID = "GUID";
        public const string FdStandardReportMainGUID = "StandardReportMainGUID";
        public const string FdSearchFieldKey = "SearchFieldKey";
        public const string FdSearchFieldValue = "SearchFieldValue";
        public const string FdSearchType = "SearchType";
        /// <summary>
        /// The Misc column names keep underscores and a trailing digit, while the matching
        /// properties and constant names drop the underscores.
        /// </summary>
        public const string FdStandardReportSearchMisc1 = "Standard_Report_Search_Misc_1";
        public const string FdStandardReportSearchMisc2 = "Standard_Report_Search_Misc_2";
        public const string FdStandardReportSearchMisc3 = "Standard_Report_Search_Misc_3";
        public const string FdStandardReportSearchMisc4 = "Standard_Report_Search_Misc_4";
        public const string FdStandardReportSearchMisc5 = "Standard_Report_Search_Misc_5";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnStandardReportMainGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardReportMainGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// FnSearchFieldKey(true) yields "StandardReportSearch.SearchFieldKey". This column name
        /// has no underscores, so it matches the property spelling.
        /// </summary>
        public string FnSearchFieldKey(bool includeTableName = false)
        {
            string ret = SchemaDef.FdSearchFieldKey;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnSearchFieldValue(bool includeTableName = false)
        {
            string ret = SchemaDef.FdSearchFieldValue;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnSearchType(bool includeTableName = false)
        {
            string ret = SchemaDef.FdSearchType;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// FnStandardReportSearchMisc1(true) yields
        /// "StandardReportSearch.Standard_Report_Search_Misc_1". Misc2 to Misc5 differ only in the
        /// digit.
        /// </summary>
        public string FnStandardReportSearchMisc1(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardReportSearchMisc1;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnStandardReportSearchMisc2(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardReportSearchMisc2;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnStandardReportSearchMisc3(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardReportSearchMisc3;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnStandardReportSearchMisc4(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardReportSearchMisc4;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnStandardReportSearchMisc5(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardReportSearchMisc5;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }

    }
}

namespace Unique.DTO.Table.StandardReportSearch
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;


    /// <summary>
    /// Row of StandardReportSearch. Every property except the two Guid columns is a string and may
    /// be null.
    /// </summary>
    [Serializable]
    [TableOrView("StandardReportSearch")]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// Non-nullable Guid, so it reads as Guid.Empty until assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardReportMainGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardReportMainGUID)]
        public Guid StandardReportMainGUID { get; set; }

        /// <summary>
        /// SearchFieldKey and SearchFieldValue are separate string columns. IsMatch compares each
        /// ordinally, so a change of case in either one makes two rows differ.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSearchFieldKey)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdSearchFieldKey)]
        public string SearchFieldKey { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSearchFieldValue)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdSearchFieldValue)]
        public string SearchFieldValue { get; set; }

        /// <summary>
        /// Held as a string, so any text can be stored here. IsMatch compares it exactly as stored.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSearchType)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdSearchType)]
        public string SearchType { get; set; }

        /// <summary>
        /// The five Misc properties are untyped strings. Each is compared on its own in IsMatch, so
        /// moving a value from Misc1 to Misc2 makes rows differ.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardReportSearchMisc1)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardReportSearchMisc1)]
        public string StandardReportSearchMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardReportSearchMisc2)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardReportSearchMisc2)]
        public string StandardReportSearchMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardReportSearchMisc3)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardReportSearchMisc3)]
        public string StandardReportSearchMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardReportSearchMisc4)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardReportSearchMisc4)]
        public string StandardReportSearchMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardReportSearchMisc5)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardReportSearchMisc5)]
        public string StandardReportSearchMisc5 { get; set; }

        /// <summary>
        /// Shallow copy. All ten properties are Guids or immutable strings, so the copy is
        /// independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Ten checks in declaration order that stop at the first difference. Example: rows
            // equal except that Misc5 is null in one and "" in the other return false only at the
            // last test. A null argument throws NullReferenceException.
            if (first.GUID != second.GUID)
                return false;
            else if (first.StandardReportMainGUID != second.StandardReportMainGUID)
                return false;
            else if (first.SearchFieldKey != second.SearchFieldKey)
                return false;
            else if (first.SearchFieldValue != second.SearchFieldValue)
                return false;
            else if (first.SearchType != second.SearchType)
                return false;
            else if (first.StandardReportSearchMisc1 != second.StandardReportSearchMisc1)
                return false;
            else if (first.StandardReportSearchMisc2 != second.StandardReportSearchMisc2)
                return false;
            else if (first.StandardReportSearchMisc3 != second.StandardReportSearchMisc3)
                return false;
            else if (first.StandardReportSearchMisc4 != second.StandardReportSearchMisc4)
                return false;
            else if (first.StandardReportSearchMisc5 != second.StandardReportSearchMisc5)
                return false;
            else
                return true;
        }
    }
}

namespace Unique.DTO.Table.StandardReportSearch
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A new helper per call, typed with the StandardReportSearch DTOBasic and SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.StandardReportProcessEmailLog
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Column names of StandardReportProcessEmailLog: key, a Guid reference column and five text
    /// columns.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardReportProcessEmailLog";
        public const string FdGUID = "GUID";
        public const string FdStandardReportProcessMainGUID = "StandardReportProcessMainGUID";
        public const string FdEmailAddress = "Email_Address";
        /// <summary>
        /// The name speaks of a date and time, but DTOBasic maps this column to a string property.
        /// </summary>
        public const string FdSendDateandTime = "Send_Date_and_Time";
        public const string FdEmailSendStatus = "Email_Send_Status";
        public const string FdErrorMessage = "Error_Message";
        public const string FdErrorDetail = "Error_Detail";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnStandardReportProcessMainGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdStandardReportProcessMainGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        /// <summary>
        /// FnEmailAddress(true) yields "StandardReportProcessEmailLog.Email_Address".
        /// </summary>
        public string FnEmailAddress(bool includeTableName = false)
        {
            string ret = SchemaDef.FdEmailAddress;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnSendDateandTime(bool includeTableName = false)
        {
            string ret = SchemaDef.FdSendDateandTime;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnEmailSendStatus(bool includeTableName = false)
        {
            string ret = SchemaDef.FdEmailSendStatus;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnErrorMessage(bool includeTableName = false)
        {
            string ret = SchemaDef.FdErrorMessage;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnErrorDetail(bool includeTableName = false)
        {
            string ret = SchemaDef.FdErrorDetail;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }

    }
}

namespace Unique.DTO.Table.StandardReportProcessEmailLog
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Row of StandardReportProcessEmailLog. Apart from the two Guid columns, every property is a
    /// string that may be null.
    /// </summary>
    [Serializable]
    [TableOrView("StandardReportProcessEmailLog")]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStandardReportProcessMainGUID)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdStandardReportProcessMainGUID)]
        public Guid StandardReportProcessMainGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailAddress)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdEmailAddress)]
        public string EmailAddress { get; set; }

        /// <summary>
        /// Typed as string, not DateTime. IsMatch compares the text, so two different text forms of
        /// the same moment count as different values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSendDateandTime)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdSendDateandTime)]
        public string SendDateandTime { get; set; }

        /// <summary>
        /// Free-form string status. No set of allowed values is enforced by this type.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdEmailSendStatus)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdEmailSendStatus)]
        public string EmailSendStatus { get; set; }

        /// <summary>
        /// ErrorMessage and ErrorDetail are separate columns, and IsMatch compares both.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdErrorMessage)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdErrorMessage)]
        public string ErrorMessage { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdErrorDetail)]
        [Unique.Lib.NPoco.Column(name: SchemaDef.FdErrorDetail)]
        public string ErrorDetail { get; set; }

        /// <summary>
        /// Shallow copy. All properties are Guids or immutable strings, so the copy can be changed
        /// without touching the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Seven checks in declaration order that stop at the first difference. String
            // comparisons are ordinal and case-sensitive, and null differs from "". Null arguments
            // throw NullReferenceException.
            if (first.GUID != second.GUID)
                return false;
            else if (first.StandardReportProcessMainGUID != second.StandardReportProcessMainGUID)
                return false;
            else if (first.EmailAddress != second.EmailAddress)
                return false;
            else if (first.SendDateandTime != second.SendDateandTime)
                return false;
            else if (first.EmailSendStatus != second.EmailSendStatus)
                return false;
            else if (first.ErrorMessage != second.ErrorMessage)
                return false;
            else if (first.ErrorDetail != second.ErrorDetail)
                return false;
            else
                return true;
        }
    }
}

namespace Unique.DTO.Table.StandardReportProcessEmailLog
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// A new helper per call, typed with the StandardReportProcessEmailLog DTOBasic and
        /// SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}

namespace Unique.DTO.Table.StandardReportMain
{
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Column names of StandardReportMain. StandardReportSearch.DTOBasic has a
    /// StandardReportMainGUID column with the same name pattern as this table's name.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardReportMain";
        public const string FdGUID = "GUID";
        /// <summary>
        /// A Guid-named column carrying the StandardReportType table name in its own name, spelled
        /// without underscores.
        /// </summary>
        public const string FdStandardReportTypeGUID = "StandardReportTypeGUID";
        public const string FdStandardReportName = "Standard_Report_Name";
        public const string FdFileNamePrefix = "File_Name_Prefix";
        /// <summary>
        /// Written without underscores, unlike the neighboring Standard_Report_Name and
        /// File_Name_Prefix, so the column name matches the constant's own spelling.
        /// </summary>
        public const string FdReportFileType = "ReportFileType";
        public const string FdBody = "Body";
        /// <summary>
        /// The last column constant of this table. Like the others, it is const, so any change
        /// needs a rebuild of every assembly that uses it.
        /// </summary>
        public const string FdStandardReportDescription = "Standard_Report_Description";
    }
}
