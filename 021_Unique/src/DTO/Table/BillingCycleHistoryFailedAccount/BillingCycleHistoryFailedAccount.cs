/*
 * Maps BillingCycleHistoryFailedAccount to DTOBasic; the table is keyed by the pair of
 * BillingCycleHistoryGUID and BillingAccountGUID and has three text columns: Status, Error_Message
 * and Technical_Details. SchemaDef and SchemaName give the column names, and DTOBasic.Copy
 * duplicates a row. Compare.IsMatch compares two rows over every column, and Query.GetHelper
 * builds an InstanceTableQuery over DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
#pragma warning disable 0169

namespace Unique.DTO.Table.BillingCycleHistoryFailedAccount
{
    public class SchemaDef
    {
        public const String TableOrViewName = "BillingCycleHistoryFailedAccount";
        public const String FdBillingCycleHistoryGUID = "BillingCycleHistoryGUID";
        public const String FdBillingAccountGUID = "BillingAccountGUID";
        public const String FdStatus = "Status";
        public const String FdErrorMessage = "Error_Message";
        public const String FdTechnicalDetails = "Technical_Details";
    }

    /// <summary>
    /// Every method returns its constant, prefixed with "BillingCycleHistoryFailedAccount." when
    /// includeTableName is true; for example, FnErrorMessage(true) gives
    /// "BillingCycleHistoryFailedAccount.Error_Message".
    /// </summary>
    public class SchemaName
    {
        public String TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
   
        public String FnBillingCycleHistoryGUID(bool includeTableName=false)
        {
            var res = SchemaDef.FdBillingCycleHistoryGUID;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnBillingAccountGUID(bool includeTableName=false)
        {
            var res = SchemaDef.FdBillingAccountGUID;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnStatus(bool includeTableName=false)
        {
            var res = SchemaDef.FdStatus;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnErrorMessage(bool includeTableName=false)
        {
            var res = SchemaDef.FdErrorMessage;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnTechnicalDetails(bool includeTableName=false)
        {
            var res = SchemaDef.FdTechnicalDetails;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
    }

#region DTO Class

    /// <summary>
    /// The two-column key is given as one comma-separated string whose order differs from the
    /// property order, and the reflection PrimaryKey marker sits on both Guid properties.
    /// </summary>
    [Serializable ()]
    [TableOrViewAttribute ("BillingCycleHistoryFailedAccount")]
    [TableName("BillingCycleHistoryFailedAccount")]
    [Unique.Lib.NPoco.PrimaryKey("BillingAccountGUID,BillingCycleHistoryGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("BillingCycleHistoryGUID")]
        [Unique.Lib.NPoco.Column("BillingCycleHistoryGUID")]
        public Guid BillingCycleHistoryGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid BillingAccountGUID { get; set; }
        /// <summary>
        /// The three String columns may hold null, unlike the Guid keys, which default to
        /// Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public String Status { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Error_Message")]
        [Unique.Lib.NPoco.Column("Error_Message")]
        public String ErrorMessage { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Technical_Details")]
        [Unique.Lib.NPoco.Column("Technical_Details")]
        public String TechnicalDetails { get; set; }
#region helper method

        /// <summary>
        /// Shallow copy by MemberwiseClone, so the strings are shared between original and copy.
        /// Strings cannot be changed in place, though, so assigning a property on one row replaces
        /// its reference and leaves the other row as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
#endregion
        
    }

#endregion

    
    public class Compare
    {
        /// <summary>
        /// String fields use the string == operator, which compares content ordinally and
        /// case-sensitively: "Failed" and "failed" differ, null equals null, and null differs from
        /// "". Checks stop at the first difference, and a null row argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            
            if(first.BillingCycleHistoryGUID != second.BillingCycleHistoryGUID)
                return false;
            if(first.BillingAccountGUID != second.BillingAccountGUID)
                return false;
            if(first.Status != second.Status)
                return false;
            if(first.ErrorMessage != second.ErrorMessage)
                return false;
            if(first.TechnicalDetails != second.TechnicalDetails)
                return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        // BillingCycleHistoryFailedAccount instance helper
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
