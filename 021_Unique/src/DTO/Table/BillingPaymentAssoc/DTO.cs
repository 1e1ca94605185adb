/*
 * Maps a payment-association table, tying a transaction to a billing account, a funding record and
 * a history record. SchemaDef holds the table and column names, SchemaName returns them bare or
 * table-qualified, and DTOBasic carries one row with GUID as its key. Each property carries both a
 * DTOReflection and an unaliased column attribute, and both read the same SchemaDef constant. Copy
 * clones a row.
 */
using System;
using Unique.CoreBase.DTO;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingPaymentAssoc
{
    /// <summary>
    /// The table name constant is the spelling the mapping attributes and SchemaName use, so it
    /// must match the database object exactly, whatever the namespace is called. The column
    /// constants are compiled into callers as const values.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingPaymenetAssoc";

        public const string FdGUID = "GUID";
        public const string FdTransactionID = "TransactionID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdBillingAccountFundingGUID = "BillingAccountFundingGUID";
        public const string FdBillingHistoryGUID = "BillingHistoryGUID";
        public const string FdDate = "Date";
        /// <summary>
        /// The database name uses an underscore, while the property is TransactionSuccessful.
        /// </summary>
        public const string FdTransactionSuccessful = "Transaction_Successful";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Returns the bare column name, or with includeTableName set the name qualified by the
        /// table. For example, FnGUID(true) gives "BillingPaymenetAssoc.GUID".
        /// </summary>
        public string FnGUID( bool includeTableName = false )
        {
            string Result = SchemaDef.FdGUID;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnTransactionID( bool includeTableName = false )
        {
            string Result = SchemaDef.FdTransactionID;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnBillingAccountGUID( bool includeTableName = false )
        {
            string Result = SchemaDef.FdBillingAccountGUID;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnBillingAccountFundingGUID( bool includeTableName = false )
        {
            string Result = SchemaDef.FdBillingAccountFundingGUID;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnBillingHistoryGUID( bool includeTableName = false )
        {
            string Result = SchemaDef.FdBillingHistoryGUID;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnDate( bool includeTableName = false )
        {
            string Result = SchemaDef.FdDate;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        /// <summary>
        /// FnTransactionSuccessful(true) gives "BillingPaymenetAssoc.Transaction_Successful".
        /// </summary>
        public string FnTransactionSuccessful( bool includeTableName = false )
        {
            string Result = SchemaDef.FdTransactionSuccessful;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

    }

    /// <summary>
    /// Table, View, Store Procedure View On:  AdminService_BilDataCoreStd
    /// Date Time Created: 6/9/2017
    /// Error Checking Level: None
    /// OS Platform: Windows
    /// Language: dotNet C-Sharp
    /// DB Platform: SQL Server
    /// DB Platform Version 2008 R2 or higher
    /// </summary>
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [Serializable()]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey( SchemaDef.FdGUID )]
    [ExplicitColumns]
    public class DTOBasic :
        IDTOBase,
        GUIDField
    {
        #region Data

        [DTOReflection.PrimaryKey, DTOReflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// The only string property; every other column maps to a value type.
        /// </summary>
        [DTOReflection.Column( SchemaDef.FdTransactionID )]
        [Column( SchemaDef.FdTransactionID )]
        public String TransactionID { get; set; }

        /// <summary>
        /// The three link columns are non-nullable Guid, so until assigned they hold Guid.Empty,
        /// never null.
        /// </summary>
        [DTOReflection.Column( SchemaDef.FdBillingAccountGUID )]
        [Column( SchemaDef.FdBillingAccountGUID )]
        public Guid BillingAccountGUID { get; set; }

        [DTOReflection.Column( SchemaDef.FdBillingAccountFundingGUID )]
        [Column( SchemaDef.FdBillingAccountFundingGUID )]
        public Guid BillingAccountFundingGUID { get; set; }

        [DTOReflection.Column( SchemaDef.FdBillingHistoryGUID )]
        [Column( SchemaDef.FdBillingHistoryGUID )]
        public Guid BillingHistoryGUID { get; set; }

        /// <summary>
        /// A non-nullable DateTime that holds DateTime.MinValue until assigned.
        /// </summary>
        [DTOReflection.Column( SchemaDef.FdDate )]
        [Column( SchemaDef.FdDate )]
        public DateTime Date { get; set; }

        [DTOReflection.Column( SchemaDef.FdTransactionSuccessful )]
        [Column( SchemaDef.FdTransactionSuccessful )]
        public bool TransactionSuccessful { get; set; }

        #endregion

        /// <summary>
        /// Every field is a value type or an immutable string, so the shallow clone shares nothing
        /// mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
