/*
 * Maps the CurrencyExchangeRateType table for NPoco and the project's reflection attributes. Each
 * row has a GUID key, a string ExchangeRateType, and an optional default reference named for a
 * CurrencyExchangeRateMain row. SchemaDef and SchemaName provide the names, and DTOBasic carries a
 * row. Compare.IsMatch tests the three fields, and Query.GetHelper pairs DTOBasic with SchemaName
 * in a new InstanceTableQuery.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using SD = Unique.DTO.Table.CurrencyExchangeRateType.SchemaDef;

namespace Unique.DTO.Table.CurrencyExchangeRateType
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CurrencyExchangeRateType";
        public const string FdGUID = "GUID";
        public const string FdExchangeRateType = "Exchange_Rate_Type";
        public const string FdDefaultCurrencyExchangeRateMainGUID = "DefaultCurrencyExchangeRateMainGUID";
    }

    /// <summary>
    /// FnDefaultCurrencyExchangeRateMainGUID(true) returns
    /// "CurrencyExchangeRateType.DefaultCurrencyExchangeRateMainGUID".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SD.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnExchangeRateType(bool includeTableName = false)
        {
            string returnValue = SD.FdExchangeRateType;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnDefaultCurrencyExchangeRateMainGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdDefaultCurrencyExchangeRateMainGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }
    }

    [Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns()]

    public class DTOBasic : IDTOBase
        , GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID
        {
            get;
            set;
        }

        /// <summary>
        /// Reference type with no length check here; null and empty are distinct values to IsMatch.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExchangeRateType)]
        [Column(SchemaDef.FdExchangeRateType)]
        public string ExchangeRateType
        {
            get;
            set;
        }

        /// <summary>
        /// Nullable, so a type may have no default; a NULL column reads back as null rather than
        /// Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDefaultCurrencyExchangeRateMainGUID)]
        [Column(SchemaDef.FdDefaultCurrencyExchangeRateMainGUID)]
        public Guid? DefaultCurrencyExchangeRateMainGUID
        {
            get;
            set;
        }



        /// <summary>
        /// This method will copy all the member values by value to a new DTO.
        /// NOTE: This method assumes that all value are value type, without any internal referencing.
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // Shallow clone: GUID and the Guid? are copied by value, and the copy refers to the
            // same ExchangeRateType string object.
            DTOBasic returnValue = (DTOBasic)this.MemberwiseClone();
            return returnValue;
        }
    }

    public class Compare
    {
        /// <summary>
        /// Strings compare ordinally and case-sensitively, so "Spot" and "spot" differ. The Guid?
        /// matches only when both are null or both are equal. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.ExchangeRateType != second.ExchangeRateType) { return false; }
            if (first.DefaultCurrencyExchangeRateMainGUID != second.DefaultCurrencyExchangeRateMainGUID) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new helper.
        /// </summary>
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic, SchemaName> e = new InstanceTableQuery<DTOBasic, SchemaName>();
            return e;
        }
    }
}
