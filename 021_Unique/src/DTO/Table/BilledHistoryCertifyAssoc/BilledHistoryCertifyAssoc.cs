/*
 * Describes the BilledHistoryCertifyAssoc table, which links a BilledHistory GUID to a
 * bill-certify GUID. SchemaDef and SchemaName give the names, and DTOBasic carries one row with
 * BilledHistoryGUID declared as its key. Compare matches two rows on both columns, and
 * Query.GetHelper gives generic query code a helper typed to this row and its SchemaName.
 */
namespace Unique.DTO.Table.BilledHistoryCertifyAssoc
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;

    #region SchemaDef
    public class SchemaDef
    {
        public const string TableOrViewName = "BilledHistoryCertifyAssoc";
            public const string FdBilledHistoryGUID = "BilledHistoryGUID";
            public const string FdBillCertifyGUID = "BillCertifyGUID";
        }
    #endregion

    #region SchemaName
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
            /// <summary>
            /// Example: FnBilledHistoryGUID(true) yields
            /// "BilledHistoryCertifyAssoc.BilledHistoryGUID".
            /// </summary>
            public string FnBilledHistoryGUID(bool includeTableName = false)
            {
                string retVal = "BilledHistoryGUID";
                if (includeTableName)
                {
                    retVal = "BilledHistoryCertifyAssoc." + retVal;
                }
                return retVal;
            }
            public string FnBillCertifyGUID(bool includeTableName = false)
            {
                string retVal = "BillCertifyGUID";
                if (includeTableName)
                {
                    retVal = "BilledHistoryCertifyAssoc." + retVal;
                }
                return retVal;
            }
        }
    #endregion

    #region DTOBasic
    /// <summary>
    /// With BilledHistoryGUID as the only declared key, operations that use these attributes
    /// identify a row by that GUID alone, whatever BillCertifyGUID holds.
    /// </summary>
    [Serializable]
    [TableOrView("BilledHistoryCertifyAssoc")]
    [TableName("BilledHistoryCertifyAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("BilledHistoryGUID")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase
    { 
                    [Unique.Utilities.DTO.Reflection.PrimaryKey]
            [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
            [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
            public System.Guid BilledHistoryGUID {get;set;}

            [Unique.Utilities.DTO.Reflection.Column("BillCertifyGUID")]
            [Unique.Lib.NPoco.Column("BillCertifyGUID")]
            public System.Guid BillCertifyGUID {get;set;}

        /// <summary>
        /// This is a shallow copy of two Guid values, so the copy is fully independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    #endregion

    #region Comapare Methods

    public class Compare
    {
        /// <summary>
        /// True only when BilledHistoryGUID and BillCertifyGUID both match; a null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.BilledHistoryGUID != second.BilledHistoryGUID)
                return false;

            if (first.BillCertifyGUID != second.BillCertifyGUID)
                return false;




            return true;
        }
    }
    #endregion

    #region Query

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Creates a new helper on every call.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
