/*
 * Maps a view with a GUID, billing account and billed history GUIDs, a folder name, an account
 * folder name, the bill-to date and the account type. SchemaDef holds the names as constants, and
 * SchemaName returns them bare or prefixed with the view name. DTOBasic maps one row through NPoco
 * attributes built from those constants and implements GUIDField. Query binds the shared query
 * base to it.
 */
namespace Unique.DTO.View.BillsByFolder
{
    using System;
    using System.Data.SqlClient;
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.Lib;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Reflection = Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Seven column constants plus the view name, shared by the attributes and the builders below.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillsByFolder";
        public const string FdGUID = "GUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdFolderName = "Folder_Name";
        public const string FdBillToDate = "Bill_To_Date";
        public const string FdAccountFolderName = "Account_Folder_Name";
        public const string FdAccountType = "Account_Type";
    }

    /// <summary>
    /// Each builder returns its name bare or, with includeTableName true, in the form
    /// BillsByFolder.Folder_Name.
    /// </summary>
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
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBillingAccountGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBilledHistoryGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnFolderName(bool includeTableName = false)
        {
            string ret = SchemaDef.FdFolderName;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnBillToDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBillToDate;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnAccountFolderName(bool includeTableName = false)
        {
            string ret = SchemaDef.FdAccountFolderName;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnAccountType(bool includeTableName = false)
        {
            string ret = SchemaDef.FdAccountType;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
    }

    /// <summary>
    /// Implements GUIDField as well as IDTOBase. Because of [ExplicitColumns], only the seven
    /// [Column] properties are mapped.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Column(SchemaDef.FdGUID)]
        [Reflection.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// BillingAccountGUID and BilledHistoryGUID are Guid? here while GUID is not, so either may
        /// be null on a row that still has a GUID.
        /// </summary>
        [Column(SchemaDef.FdBillingAccountGUID)]
        [Reflection.Column(SchemaDef.FdBillingAccountGUID)]
        public Guid? BillingAccountGUID { get; set; }

        [Column(SchemaDef.FdBilledHistoryGUID)]
        [Reflection.Column(SchemaDef.FdBilledHistoryGUID)]
        public Guid? BilledHistoryGUID { get; set; }

        /// <summary>
        /// Folder_Name and Account_Folder_Name are separate columns mapped to separate properties.
        /// </summary>
        [Column(SchemaDef.FdFolderName)]
        [Reflection.Column(SchemaDef.FdFolderName)]
        public string FolderName { get; set; }

        [Column(SchemaDef.FdBillToDate)]
        [Reflection.Column(SchemaDef.FdBillToDate)]
        public DateTime BillToDate { get; set; }

        [Column(SchemaDef.FdAccountFolderName)]
        [Reflection.Column(SchemaDef.FdAccountFolderName)]
        public string AccountFolderName { get; set; }

        /// <summary>
        /// Raw byte code, 0 to 255, never null.
        /// </summary>
        [Column(SchemaDef.FdAccountType)]
        [Reflection.Column(SchemaDef.FdAccountType)]
        public byte AccountType { get; set; }

        /// <summary>
        /// Shallow copy. With only value types and strings, no mutable state is shared.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query base bound to this DTOBasic; adds nothing.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
