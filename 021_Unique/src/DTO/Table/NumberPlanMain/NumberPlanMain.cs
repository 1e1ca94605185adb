/*
 * Maps the NumberPlanMain table into code. SchemaDef keeps the database identifiers as
 * compile-time constants, and SchemaName turns them into bare or table-qualified column names for
 * query text. DTOBasic carries one row, with each property bound to a column for both the
 * project's mapper and NPoco. Compare tests two rows for equality column by column, and Query
 * hands out a helper typed on DTOBasic and SchemaName. Every column name comes from a SchemaDef
 * constant, so a renamed database column needs one change there. Const values are inlined where
 * they are used, so code in other assemblies must be recompiled to see the change.
 */
using System;
using System.Xml.Serialization;
using Newtonsoft.Json;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.NumberPlanMain
{
    /// <summary>
    /// These must be const because C# accepts only constant expressions as attribute arguments, and
    /// DTOBasic passes each one to Column, NPoco.Column, TableName or PrimaryKey. Each string must
    /// match the database spelling exactly, underscores and case included, because mapping is done
    /// by these names.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "NumberPlanMain";
        public const string FdGUID = "GUID";
        public const string FdNumberPlanName = "Number_Plan_Name";
        public const string FdNumberPlanType = "Number_Plan_Type";
        public const string FdPrimaryBillingSiteGUID = "PrimaryBillingSiteGUID";
        public const string FdDialLength = "Dial_Length";
        public const string FdCountryCode = "Country_Code";
        public const string FdAreaCode = "Area_Code";
        public const string FdDirectoryNumberMask = "Directory_Number_Mask";
        public const string FdDSNExchange = "DSN_Exchange";
        public const string FdMonthsBeforeReuse = "Months_Before_Reuse";
        public const string FdOfficial = "Official";
        public const string FdCairsPrefix = "Cairs_Prefix";
        public const string FdSwitchPrefix = "Switch_Prefix";
        public const string FdBaseDigits = "Base_Digits";
        public const string FdInterface911Prefix = "Interface_911_Prefix";
        public const string FdStandardDirectoryLinkOption = "Standard_Directory_Link_Option";
        public const string FdStandardDirectoryPrefix = "Standard_Directory_Prefix";
    }
    /// <summary>
    /// Builds column names on demand for query text. TableOrViewName returns its own literal
    /// instead of reading SchemaDef.TableOrViewName, so the two must be kept equal by hand. If they
    /// drift apart, qualified names would point at a different table from the one DTOBasic maps.
    /// </summary>
    public class SchemaName
    {
        #region ITableNameSpace
        public string TableOrViewName() { return "NumberPlanMain"; }
        #endregion

        /// <summary>
        /// Every Fn method in this class follows the same pattern. With includeTableName false it
        /// returns the bare column constant. With true it prepends the table name and a dot, so
        /// FnGUID(true) gives "NumberPlanMain.GUID". No quoting or bracketing is added around
        /// either part.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdGUID;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnNumberPlanName(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdNumberPlanName;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnNumberPlanType(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdNumberPlanType;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnPrimaryBillingSiteGUID(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdPrimaryBillingSiteGUID;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        /// <summary>
        /// Worked example: FnDialLength() returns "Dial_Length" and FnDialLength(true) returns
        /// "NumberPlanMain.Dial_Length". The C# member name drops the underscore, but the returned
        /// text keeps the database spelling.
        /// </summary>
        public string FnDialLength(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdDialLength;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnCountryCode(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdCountryCode;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnAreaCode(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdAreaCode;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnDirectoryNumberMask(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdDirectoryNumberMask;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnDSNExchange(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdDSNExchange;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnMonthsBeforeReuse(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdMonthsBeforeReuse;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnOfficial(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdOfficial;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnCairsPrefix(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdCairsPrefix;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnSwitchPrefix(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdSwitchPrefix;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnBaseDigits(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdBaseDigits;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnInterface911Prefix(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdInterface911Prefix;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnStandardDirectoryLinkOption(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdStandardDirectoryLinkOption;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
        public string FnStandardDirectoryPrefix(bool includeTableName = false)
        {
            string fdName = SchemaDef.FdStandardDirectoryPrefix;

            if (includeTableName)
                fdName = TableOrViewName() + "." + fdName;

            return fdName;
        }
    }


    /// <summary>
    /// Holds one NumberPlanMain row. NPoco.ExplicitColumns makes NPoco map only the properties that
    /// carry NPoco.Column, so a new property without that attribute is ignored by NPoco. The
    /// parallel Column attribute serves the project's own reflection layer, and both attributes on
    /// a property must name the same SchemaDef constant. GUID is declared as the key for both
    /// mappings.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Field(s)
        /// <summary>
        /// GUID is a non-nullable Guid, so a freshly constructed DTOBasic holds Guid.Empty here
        /// until a value is assigned.
        /// </summary>
        [PrimaryKeyAttribute]
		[Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

		[Column(SchemaDef.FdNumberPlanName)]
        [NPoco.Column(SchemaDef.FdNumberPlanName)]
        public string NumberPlanName { get; set; }

		/// <summary>
		/// Stored as a byte, so only values 0 through 255 can be held.
		/// </summary>
		[Column(SchemaDef.FdNumberPlanType)]
        [NPoco.Column(SchemaDef.FdNumberPlanType)]
        public byte NumberPlanType { get; set; }

		/// <summary>
		/// Unlike GUID this one is nullable, so a row may have no value here. In Compare two nulls
		/// count as equal, while null against any Guid counts as different.
		/// </summary>
		[Column(SchemaDef.FdPrimaryBillingSiteGUID)]
        [NPoco.Column(SchemaDef.FdPrimaryBillingSiteGUID)]
        public Guid? PrimaryBillingSiteGUID { get; set; }

		[Column(SchemaDef.FdDialLength)]
        [NPoco.Column(SchemaDef.FdDialLength)]
        public byte DialLength { get; set; }

		[Column(SchemaDef.FdCountryCode)]
        [NPoco.Column(SchemaDef.FdCountryCode)]
        public string CountryCode { get; set; }

		[Column(SchemaDef.FdAreaCode)]
        [NPoco.Column(SchemaDef.FdAreaCode)]
        public string AreaCode { get; set; }

		[Column(SchemaDef.FdDirectoryNumberMask)]
        [NPoco.Column(SchemaDef.FdDirectoryNumberMask)]
        public string DirectoryNumberMask { get; set; }

		[Column(SchemaDef.FdDSNExchange)]
        [NPoco.Column(SchemaDef.FdDSNExchange)]
        public string DSNExchange { get; set; }

		/// <summary>
		/// MonthsBeforeReuse is a plain int with no range check here, so negative values pass
		/// through unchanged.
		/// </summary>
		[Column(SchemaDef.FdMonthsBeforeReuse)]
        [NPoco.Column(SchemaDef.FdMonthsBeforeReuse)]
        public int MonthsBeforeReuse { get; set; }

		[Column(SchemaDef.FdOfficial)]
        [NPoco.Column(SchemaDef.FdOfficial)]
        public bool Official { get; set; }

		[Column(SchemaDef.FdCairsPrefix)]
        [NPoco.Column(SchemaDef.FdCairsPrefix)]
        public string CairsPrefix { get; set; }

		[Column(SchemaDef.FdSwitchPrefix)]
        [NPoco.Column(SchemaDef.FdSwitchPrefix)]
        public string SwitchPrefix { get; set; }

		/// <summary>
		/// BaseDigits is the only nullable byte in this class. Null stays distinct from 0, both
		/// here and in Compare.
		/// </summary>
		[Column(SchemaDef.FdBaseDigits)]
        [NPoco.Column(SchemaDef.FdBaseDigits)]
        public byte? BaseDigits { get; set; }

		[Column(SchemaDef.FdInterface911Prefix)]
        [NPoco.Column(SchemaDef.FdInterface911Prefix)]
        public string Interface911Prefix { get; set; }

		[Column(SchemaDef.FdStandardDirectoryLinkOption)]
        [NPoco.Column(SchemaDef.FdStandardDirectoryLinkOption)]
        public byte StandardDirectoryLinkOption { get; set; }

		[Column(SchemaDef.FdStandardDirectoryPrefix)]
        [NPoco.Column(SchemaDef.FdStandardDirectoryPrefix)]
        public string StandardDirectoryPrefix { get; set; }
        #endregion

        #region Public Method(s)
        /// <summary>
        /// Makes a shallow copy with MemberwiseClone. Value-type properties are duplicated, and
        /// string properties share references, which is harmless because strings are immutable. The
        /// copy is a separate object, so assigning a property on it leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// Returns true only when all seventeen properties are equal, and returns false at the
        /// first difference found. Strings compare ordinally and case-sensitively, so two nulls
        /// match but null and "" do not. Nullable properties use lifted equality. Neither argument
        /// may be null, because the first GUID access would throw a NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.NumberPlanName != second.NumberPlanName)
                return false;
            if (first.NumberPlanType != second.NumberPlanType)
                return false;
            if (first.PrimaryBillingSiteGUID != second.PrimaryBillingSiteGUID)
                return false;
            if (first.DialLength != second.DialLength)
                return false;
            if (first.CountryCode != second.CountryCode)
                return false;
            if (first.AreaCode != second.AreaCode)
                return false;
            if (first.DirectoryNumberMask != second.DirectoryNumberMask)
                return false;
            if (first.DSNExchange != second.DSNExchange)
                return false;
            if (first.MonthsBeforeReuse != second.MonthsBeforeReuse)
                return false;
            if (first.Official != second.Official)
                return false;
            if (first.CairsPrefix != second.CairsPrefix)
                return false;
            if (first.SwitchPrefix != second.SwitchPrefix)
                return false;
            if (first.BaseDigits != second.BaseDigits)
                return false;
            if (first.Interface911Prefix != second.Interface911Prefix)
                return false;
            if (first.StandardDirectoryLinkOption != second.StandardDirectoryLinkOption)
                return false;
            if (first.StandardDirectoryPrefix != second.StandardDirectoryPrefix)
                return false;
            return true;
        }
    }
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new InstanceTableQuery bound to DTOBasic and SchemaName on every call. Nothing
        /// in this method caches the result, so each caller receives its own instance.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
           return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
