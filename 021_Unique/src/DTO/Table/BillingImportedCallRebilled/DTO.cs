/*
 * Maps a two-column table that links an imported call to a billing run. SchemaDef holds the names,
 * SchemaName returns them bare or table-qualified, and DTOBasic carries one row. Both attribute
 * sets on each property read the same constant. Unlike tables with a GUID column, the key here is
 * BillingPeriodImportedCallGUID, and the class implements only IDTOBase.
 */
using System;
using Unique.CoreBase.DTO;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingImportedCallRebilled
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingImportedCallRebilled";

        public const string FdBillingPeriodImportedCallGUID = "BillingPeriodImportedCallGUID";
        public const string FdBillingRunGUID = "BillingRunGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnBillingPeriodImportedCallGUID( bool includeTableName = false )
        {
            string Result = SchemaDef.FdBillingPeriodImportedCallGUID;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        /// <summary>
        /// FnBillingRunGUID(true) gives "BillingImportedCallRebilled.BillingRunGUID", and with
        /// false just "BillingRunGUID".
        /// </summary>
        public string FnBillingRunGUID( bool includeTableName = false )
        {
            string Result = SchemaDef.FdBillingRunGUID;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

    }

    /// <summary>
    /// Table, View, Store Procedure View On:  AdminService_BilDataCoreStd
    /// Date Time Created: 6/4/2019
    /// Error Checking Level: None
    /// OS Platform: Windows
    /// Language: dotNet C-Sharp
    /// DB Platform: SQL Server
    /// DB Platform Version 2008 R2 or higher
    /// </summary>
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [Serializable()]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey( SchemaDef.FdBillingPeriodImportedCallGUID )]
    [ExplicitColumns]
    public class DTOBasic :
        IDTOBase
    {
        #region Data

        /// <summary>
        /// As the primary key, this column allows at most one row per imported call. It holds
        /// Guid.Empty until assigned.
        /// </summary>
        [DTOReflection.PrimaryKey, DTOReflection.Column(SchemaDef.FdBillingPeriodImportedCallGUID)]
        [Column(SchemaDef.FdBillingPeriodImportedCallGUID)]
        public Guid BillingPeriodImportedCallGUID { get; set; }

        [DTOReflection.Column( SchemaDef.FdBillingRunGUID )]
        [Column( SchemaDef.FdBillingRunGUID )]
        public Guid BillingRunGUID { get; set; }

        #endregion

        /// <summary>
        /// Both properties are Guid value types, so the clone shares nothing with the original and
        /// either can be changed freely.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
