using System;
using System.Xml.Serialization;
using Unique.Utilities;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

/// <summary>
///BILLING_SYSTEM.View.BillingAccountStatus
/// </summary>
namespace Unique.DTO.View.BillingAccountStatus
{
    /// <summary>
    /// This view has both GUID1 and GUID as separate columns. Their names differ only by the
    /// suffix, so swapping them in a query still compiles but reads the wrong key.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Const values are inlined into callers at compile time, so changing one without
        /// rebuilding dependent assemblies leaves them using the old name.
        /// </summary>
        public const string TableOrViewName = "BillingAccountStatus";/* Table/View Name*/

        ///<summary>
        ///<para>Column : GUID1</para>
        ///<para>Caption: GUID</para>
        ///<para>DataType: System.Guid Or System.Guid, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 信用状态的全局唯一标识符(PK)</para>
        ///</summary>
        public const string FdGUID1 = "GUID1";
        ///<summary>
        ///<para>Column : GUID</para>
        ///<para>Caption: GUID</para>
        ///<para>DataType: System.Guid, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 帐号表的全局唯一标识符(PK)</para>
        ///</summary>
        public const string FdGUID = "GUID";
        ///<summary>
        ///<para>Column : UserGUID</para>
        ///<para>Caption: UserGUID</para>
        ///<para>DataType: System.Guid Or System.Guid, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 帐户所属的用户GUID</para>
        ///</summary>
        public const string FdUserGUID = "UserGUID";
        ///<summary>
        ///<para>Column : BillingAccountGUID</para>
        ///<para>Caption: BillingAccountGUID</para>
        ///<para>DataType: System.Guid, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 帐户信用所属的账户的GUID</para>
        ///</summary>
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        ///<summary>
        ///<para>Column : Status</para>
        ///<para>Caption: Status</para>
        ///<para>DataType: System.Byte, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 帐户的新状态。</para>
        ///</summary>
        public const string FdStatus = "Status";
        ///<summary>
        ///<para>Column : Date_Requested</para>
        ///<para>Caption: Date Requested</para>
        ///<para>DataType: System.DateTime, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户状态更改的请求日期。</para>
        ///</summary>
        public const string FdDateRequested = "Date_Requested";
        ///<summary>
        ///<para>Column : AccountStatusChangeTypeGUID</para>
        ///<para>Caption: AccountStatusChangeTypes</para>
        ///<para>DataType: System.Guid Or System.Guid, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户状态更改类型。</para>
        ///</summary>
        public const string FdAccountStatusChangeTypeGUID = "AccountStatusChangeTypeGUID";
        ///<summary>
        ///<para>Column : Date_Applied</para>
        ///<para>Caption: Date Applied</para>
        ///<para>DataType: System.DateTime Or System.DateTime, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 用于应用此账户状态更改的流程日期。</para>
        ///</summary>
        public const string FdDateApplied = "Date_Applied";
        ///<summary>
        ///<para>Column : Note</para>
        ///<para>Caption: Note</para>
        ///<para>DataType: System.String Or System.String, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户状态更改日志Note</para>
        ///</summary>
        public const string FdNote = "Note";
    }

    /// <summary>
    /// Gives the same column names at run time, optionally prefixed with the view name. Each
    /// literal must stay equal to its SchemaDef constant and Column attribute.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingAccountStatus";
        }

        /// <summary>
        ///field name
        ///信用状态的全局唯一标识符(PK)
        /// </summary>
        public string FnGUID1(bool includeTableName = false)
        {
            // FnGUID1(true) gives "BillingAccountStatus.GUID1". FnGUID(true) gives
            // "BillingAccountStatus.GUID".
            string columnName = "GUID1";
            if (includeTableName)
            {
                columnName = "BillingAccountStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///帐号表的全局唯一标识符(PK)
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName)
            {
                columnName = "BillingAccountStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///帐户所属的用户GUID
        /// </summary>
        public string FnUserGUID(bool includeTableName = false)
        {
            string columnName = "UserGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///帐户信用所属的账户的GUID
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string columnName = "BillingAccountGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///帐户的新状态。
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string columnName = "Status";
            if (includeTableName)
            {
                columnName = "BillingAccountStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户状态更改的请求日期。
        /// </summary>
        public string FnDateRequested(bool includeTableName = false)
        {
            string columnName = "Date_Requested";
            if (includeTableName)
            {
                columnName = "BillingAccountStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户状态更改类型。
        /// </summary>
        public string FnAccountStatusChangeTypeGUID(bool includeTableName = false)
        {
            string columnName = "AccountStatusChangeTypeGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///用于应用此账户状态更改的流程日期。
        /// </summary>
        public string FnDateApplied(bool includeTableName = false)
        {
            string columnName = "Date_Applied";
            if (includeTableName)
            {
                columnName = "BillingAccountStatus" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户状态更改日志Note
        /// </summary>
        public string FnNote(bool includeTableName = false)
        {
            string columnName = "Note";
            if (includeTableName)
            {
                columnName = "BillingAccountStatus" + "." + columnName;
            }
            return columnName;
        }
    }
    /// <summary>
    /// "BillingAccountStatus" 表 属性
    /// </summary>
    [Serializable]
    [TableOrView("BillingAccountStatus")]
    [Unique.Lib.NPoco.TableName("BillingAccountStatus")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID1 is nullable, so a row may come back without it, and it cannot identify a row on
        /// its own.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID1")]
        [Unique.Lib.NPoco.Column("GUID1")]
        public Nullable<System.Guid> GUID1 { get; set; }
        /// <summary>
        /// GUID is non-nullable and always present on a mapped row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public Nullable<System.Guid> UserGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }
        /// <summary>
        /// Status is a raw byte with no enum here. Any byte value from the view maps without error.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public Byte Status { get; set; }
        /// <summary>
        /// Date_Requested is always set, while Date_Applied below may be null. A row can therefore
        /// carry a request date with no applied date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Date_Requested")]
        [Unique.Lib.NPoco.Column("Date_Requested")]
        public DateTime DateRequested { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("AccountStatusChangeTypeGUID")]
        [Unique.Lib.NPoco.Column("AccountStatusChangeTypeGUID")]
        public Nullable<System.Guid> AccountStatusChangeTypeGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Date_Applied")]
        [Unique.Lib.NPoco.Column("Date_Applied")]
        public Nullable<DateTime> DateApplied { get; set; }
        /// <summary>
        /// Note can be null as well as empty, so both cases need handling before display.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Note")]
        [Unique.Lib.NPoco.Column("Note")]
        public string Note { get; set; }

        /// <summary>
        /// Every property is a value type, a Nullable or a string, so the shallow copy shares
        /// nothing mutable with the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
	
	/// <summary>
	/// Ties CommonQuery to this view's row type without adding state.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
        public Query()
        {
        }
    }
}
