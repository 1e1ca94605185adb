/*
 * Describes the BillingAccountStatusByMostRecentDateApplied view to the data layer. SchemaDef
 * holds its column names as constants, SchemaName returns the same names at run time (optionally
 * prefixed with the view name), DTOBasic holds one row through paired reflection and NPoco column
 * attributes, and Query types CommonQuery to that row class. Every name is written out as a
 * separate literal in each place, so renaming a column means editing SchemaDef, SchemaName and the
 * attribute pair together.
 */
using System;
using System.Xml.Serialization;
using Unique.Utilities;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

/// <summary>
///BILLING_SYSTEM.View.BillingAccountStatusByMostRecentDateApplied
/// </summary>
namespace Unique.DTO.View.BillingAccountStatusByMostRecentDateApplied
{
    public class SchemaDef
    {
        /// <summary>
        /// Because this is a const, its value is copied into calling assemblies at compile time, so
        /// a change only reaches them once they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "BillingAccountStatusByMostRecentDateApplied";/* Table/View Name*/

        ///<summary>
        ///<para>Column : GUID</para>
        ///<para>Caption: GUID</para>
        ///<para>DataType: System.Guid, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 帐号表的全局唯一标识符(PK)</para>
        ///</summary>
        public const string FdGUID = "GUID";
        ///<summary>
        ///<para>Column : Status</para>
        ///<para>Caption: Status</para>
        ///<para>DataType: System.Byte, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 当前账户的状态(来自于 BillingAccountStatuses(账单账户状态) 表)。</para>
        ///</summary>
        public const string FdStatus = "Status";
        ///<summary>
        ///<para>Column : Date_Applied</para>
        ///<para>Caption: Date Applied</para>
        ///<para>DataType: System.DateTime, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 更改应用于账户的最新日期。</para>
        ///</summary>
        public const string FdDateApplied = "Date_Applied";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns its own literal rather than reading SchemaDef.TableOrViewName, so the two must
        /// be kept identical by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "BillingAccountStatusByMostRecentDateApplied";
        }

        /// <summary>
        ///field name
        ///帐号表的全局唯一标识符(PK)
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            // Example: FnStatus(true) returns "BillingAccountStatusByMostRecentDateApplied.Status"
            // and FnStatus() returns "Status"; the parts are joined with a plain dot and no
            // identifier quoting.
            if (includeTableName)
            {
                columnName = "BillingAccountStatusByMostRecentDateApplied" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///当前账户的状态(来自于 BillingAccountStatuses(账单账户状态) 表)。
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string columnName = "Status";
            if (includeTableName)
            {
                columnName = "BillingAccountStatusByMostRecentDateApplied" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///更改应用于账户的最新日期。
        /// </summary>
        public string FnDateApplied(bool includeTableName = false)
        {
            string columnName = "Date_Applied";
            if (includeTableName)
            {
                columnName = "BillingAccountStatusByMostRecentDateApplied" + "." + columnName;
            }
            return columnName;
        }
    }
    /// <summary>
    /// "BillingAccountStatusByMostRecentDateApplied" 表 属性
    /// </summary>
    [Serializable]
    [TableOrView("BillingAccountStatusByMostRecentDateApplied")]
    [Unique.Lib.NPoco.TableName("BillingAccountStatusByMostRecentDateApplied")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public Byte Status { get; set; }
        /// <summary>
        /// A NULL in Date_Applied arrives as a null DateApplied, so callers must check HasValue
        /// before reading Value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Date_Applied")]
        [Unique.Lib.NPoco.Column("Date_Applied")]
        public Nullable<DateTime> DateApplied { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy, and every member here is a value type, so the copy
        /// can be changed without touching the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
    }
	
	/// <summary>
	/// Declares no members of its own; all of its behaviour comes from CommonQuery typed with
	/// DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
        public Query()
        {
        }
    }
}
