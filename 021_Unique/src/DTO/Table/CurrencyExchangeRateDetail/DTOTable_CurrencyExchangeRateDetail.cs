/*
 * Maps the CurrencyExchangeRateDetail table, whose rows hold a decimal exchange rate, a starting
 * date and a byte conversion direction under a CurrencyExchangeRateMainGUID reference. Unlike the
 * other DTOBasic classes above, the NPoco key is the pair CurrencyExchangeRateMainGUID and
 * Starting_Date, not GUID, and the reflection PrimaryKey attribute marks those two properties.
 * SchemaDef and SchemaName supply the names, and DTOBasic carries a row. Compare.IsMatch tests all
 * five fields, and Query.GetHelper builds an InstanceTableQuery over DTOBasic and SchemaName.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using System;
using SD = Unique.DTO.Table.CurrencyExchangeRateDetail.SchemaDef;

namespace Unique.DTO.Table.CurrencyExchangeRateDetail
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CurrencyExchangeRateDetail";
        public const string FdGUID = "GUID";
        public const string FdCurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
        public const string FdExchangeRate = "Exchange_Rate";
        public const string FdStartingDate = "Starting_Date";
        public const string FdConversionDirection = "Conversion_Direction";
    }

    /// <summary>
    /// FnStartingDate(true) returns "CurrencyExchangeRateDetail.Starting_Date"; with false it
    /// returns only the column name.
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

        public string FnCurrencyExchangeRateMainGUID(bool includeTableName = false)
        {
            string returnValue = SD.FdCurrencyExchangeRateMainGUID;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnExchangeRate(bool includeTableName = false)
        {
            string returnValue = SD.FdExchangeRate;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnStartingDate(bool includeTableName = false)
        {
            string returnValue = SD.FdStartingDate;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }

        public string FnConversionDirection(bool includeTableName = false)
        {
            string returnValue = SD.FdConversionDirection;
            if (includeTableName) { returnValue = SD.TableOrViewName + "." + returnValue; }
            return returnValue;
        }
    }

    /// <summary>
    /// NPoco takes the composite key as one comma-separated string of column names. That string
    /// must name the same columns as FdCurrencyExchangeRateMainGUID and FdStartingDate, so a row is
    /// identified by its main GUID and starting date together.
    /// </summary>
    [Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey("CurrencyExchangeRateMainGUID,Starting_Date")]
    [ExplicitColumns()]

    public class DTOBasic : IDTOBase
        , GUIDField
    {
        /// <summary>
        /// Carries no key attribute here, though the class still implements GUIDField.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCurrencyExchangeRateMainGUID)]
        [Column(SchemaDef.FdCurrencyExchangeRateMainGUID)]
        public Guid CurrencyExchangeRateMainGUID
        {
            get;
            set;
        }

        /// <summary>
        /// decimal holds the rate exactly in base 10, and IsMatch compares it numerically: 1.50m
        /// equals 1.5m.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdExchangeRate)]
        [Column(SchemaDef.FdExchangeRate)]
        public decimal ExchangeRate
        {
            get;
            set;
        }

        /// <summary>
        /// Second key part. DateTime equality in IsMatch compares ticks only, so two values with
        /// the same ticks but a different Kind count as equal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdStartingDate)]
        [Column(SchemaDef.FdStartingDate)]
        public DateTime StartingDate
        {
            get;
            set;
        }

        /// <summary>
        /// byte, so values run from 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdConversionDirection)]
        [Column(SchemaDef.FdConversionDirection)]
        public byte ConversionDirection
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
            // Shallow clone; all five properties are value types, so the copy shares no state.
            DTOBasic returnValue = (DTOBasic)this.MemberwiseClone();
            return returnValue;
        }
    }

    public class Compare
    {
        /// <summary>
        /// Compares every field, including GUID, so two rows with the same composite key but
        /// different GUIDs do not match. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            if (first.CurrencyExchangeRateMainGUID != second.CurrencyExchangeRateMainGUID) { return false; }
            if (first.ExchangeRate != second.ExchangeRate) { return false; }
            if (first.StartingDate != second.StartingDate) { return false; }
            if (first.ConversionDirection != second.ConversionDirection) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic, SchemaName> e = new InstanceTableQuery<DTOBasic, SchemaName>();
            return e;
        }
    }
}
