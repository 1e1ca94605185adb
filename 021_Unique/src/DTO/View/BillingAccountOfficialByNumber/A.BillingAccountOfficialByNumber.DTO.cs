using System;
using System.Xml.Serialization;
using Unique.Utilities;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;

/// <summary>
///BILLING_SYSTEM.View.BillingAccountOfficialByNumber
/// </summary>
namespace Unique.DTO.View.BillingAccountOfficialByNumber
{
    /// <summary>
    /// Compile-time column names for the official account view. Const values are inlined into
    /// callers, so a rename here only reaches other assemblies after they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The same view name is repeated as a literal in TableOrViewName() and in every SchemaName
        /// method below. Renaming the view means changing each of them.
        /// </summary>
        public const string TableOrViewName = "BillingAccountOfficialByNumber";/* Table/View Name*/

        ///<summary>
        ///<para>Column : GUID</para>
        ///<para>Caption: GUID</para>
        ///<para>DataType: System.Guid, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 帐户的全局唯一标识符(PK)</para>
        ///</summary>
        public const string FdGUID = "GUID";
        ///<summary>
        ///<para>Column : Account_Number</para>
        ///<para>Caption: Account Number</para>
        ///<para>DataType: System.String, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 帐号号码(无连字符)。</para>
        ///</summary>
        public const string FdAccountNumber = "Account_Number";
        ///<summary>
        ///<para>Column : Created_Date</para>
        ///<para>Caption: Created Date</para>
        ///<para>DataType: System.DateTime, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 帐户的创建日期。</para>
        ///</summary>
        public const string FdCreatedDate = "Created_Date";
        ///<summary>
        ///<para>Column : Billing_Start_Date</para>
        ///<para>Caption: Billing Start Date</para>
        ///<para>DataType: System.DateTime, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 客户帐单开始的状态日期(由 DB 创建Date之前切换 本日到早上 1:00 默认为America/Chicago)。</para>
        ///</summary>
        public const string FdBillingStartDate = "Billing_Start_Date";
        ///<summary>
        ///<para>Column : Billing_End_Date</para>
        ///<para>Caption: Billing End Date</para>
        ///<para>DataType: System.DateTime, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 帐户的账户计费周期的结束日期(今天凌晨2开始到第二天凌晨 1:00, 默认为 America/Chicago)。</para>
        ///</summary>
        public const string FdBillingEndDate = "Billing_End_Date";
        ///<summary>
        ///<para>Column : Item_Type</para>
        ///<para>Caption: Item Type</para>
        ///<para>DataType: System.Byte Or System.Byte, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 0=名称	1=电话号码</para>
        ///</summary>
        public const string FdItemType = "Item_Type";
        ///<summary>
        ///<para>Column : Item_Number_or_Name</para>
        ///<para>Caption: Item Number or Name</para>
        ///<para>DataType: System.String Or System.String, IsNullable: True</para>
        ///<para>MaxLength: 25, Sample:Secesfully</para>
        ///<para>Decription: 账户关联的项目编号或名称。 如果 Item_Type 为 0等于电话号码格式。</para>
        ///</summary>
        public const string FdItemNumberorName = "Item_Number_or_Name";
        ///<summary>
        ///<para>Column : Site_Name</para>
        ///<para>Caption: Site Name</para>
        ///<para>DataType: System.String Or System.String, IsNullable: True</para>
        ///<para>MaxLength: 255, Sample:Secesfully</para>
        ///<para>Decription: 账户的网站名称。</para>
        ///</summary>
        public const string FdSiteName = "Site_Name";
        ///<summary>
        ///<para>Column : Organization_Name</para>
        ///<para>Caption: Organization Name</para>
        ///<para>DataType: System.String Or System.String, IsNullable: True</para>
        ///<para>MaxLength: 255, Sample:Secesfully</para>
        ///<para>Decription: 帐户组织名称</para>
        ///</summary>
        public const string FdOrganizationName = "Organization_Name";
        ///<summary>
        ///<para>Column : Organization_Path</para>
        ///<para>Caption: Organization Path</para>
        ///<para>DataType: System.String Or System.String, IsNullable: True</para>
        ///<para>MaxLength: 255, Sample:Secesfully</para>
        ///<para>Decription: 帐户关联的组织层次结构路径。</para>
        ///</summary>
        public const string FdOrganizationPath = "Organization_Path";
        ///<summary>
        ///<para>Column : Subscriber_Last_Name</para>
        ///<para>Caption: Subscriber Last Name</para>
        ///<para>DataType: System.String Or System.String, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户关联的用户主姓</para>
        ///</summary>
        public const string FdSubscriberLastName = "Subscriber_Last_Name";
        ///<summary>
        ///<para>Column : Subscriber_First_Name</para>
        ///<para>Caption: Subscriber First Name</para>
        ///<para>DataType: System.String Or System.String, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户关联的用户名字</para>
        ///</summary>
        public const string FdSubscriberFirstName = "Subscriber_First_Name";
        ///<summary>
        ///<para>Column : Allow_One_Time_Charges</para>
        ///<para>Caption: Allow One Time Charges</para>
        ///<para>DataType: System.Boolean, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户的点支付选项。如果该选项不支持此模块写为 0。</para>
        ///</summary>
        public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
        ///<summary>
        ///<para>Column : Allow_Recurring_Charges</para>
        ///<para>Caption: Allow Recurring Charges</para>
        ///<para>DataType: System.Boolean, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户下的平摊支付选项。如果该选项不支持此模块写为 0。</para>
        ///</summary>
        public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
        ///<summary>
        ///<para>Column : Allow_Call_Charges</para>
        ///<para>Caption: Allow Call Charges</para>
        ///<para>DataType: System.Boolean, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户下的通信费用。如果该选项不支持此模块写为 0。</para>
        ///</summary>
        public const string FdAllowCallCharges = "Allow_Call_Charges";
        ///<summary>
        ///<para>Column : Account_Type</para>
        ///<para>Caption: Account Type</para>
        ///<para>DataType: System.Byte, IsNullable: False</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 账户类型</para>
        ///<para>0=项目	1=用户(手机号)	2=用户(备用段)</para>
        ///</summary>
        public const string FdAccountType = "Account_Type";
        ///<summary>
        ///<para>Column : SubscriberGUID</para>
        ///<para>Caption: SubscriberGUID</para>
        ///<para>DataType: System.Guid Or System.Guid, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 已应用此账户的用户主 GUID</para>
        ///</summary>
        public const string FdSubscriberGUID = "SubscriberGUID";
        ///<summary>
        ///<para>Column : SiteGUID</para>
        ///<para>Caption: SiteGUID</para>
        ///<para>DataType: System.Guid Or System.Guid, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 已应用此账户网站GUID。</para>
        ///</summary>
        public const string FdSiteGUID = "SiteGUID";
        ///<summary>
        ///<para>Column : OrganizationGUID</para>
        ///<para>Caption: OrganizationGUID</para>
        ///<para>DataType: System.Guid Or System.Guid, IsNullable: True</para>
        ///<para>MaxLength: 0, Sample:Secesfully</para>
        ///<para>Decription: 已应用此账户的组织 GUID</para>
        ///</summary>
        public const string FdOrganizationGUID = "OrganizationGUID";
    }

    /// <summary>
    /// Run-time counterpart of SchemaDef. Each method returns a literal that must stay equal to the
    /// matching constant, or code mixing the two builds SQL with two different names for one
    /// column.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// The instance method returns the same text as the SchemaDef.TableOrViewName constant.
        /// Callers holding a SchemaName instance can use either.
        /// </summary>
        public string TableOrViewName()
        {
            return "BillingAccountOfficialByNumber";
        }

        /// <summary>
        ///field name
        ///帐户的全局唯一标识符(PK)
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID(true) gives "BillingAccountOfficialByNumber.GUID". The prefix is the view
            // name itself, so it does not resolve in a query that aliases the view. No brackets or
            // quotes are added.
            string columnName = "GUID";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///帐号号码(无连字符)。
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            string columnName = "Account_Number";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///帐户的创建日期。
        /// </summary>
        public string FnCreatedDate(bool includeTableName = false)
        {
            // Created_Date is listed as not nullable for this view, while the unofficial view's
            // row class maps Created_Date as Nullable<DateTime>. Code shared between the two must
            // still handle null.
            string columnName = "Created_Date";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///客户帐单开始的状态日期(由 DB 创建Date之前切换 本日到早上 1:00 默认为America/Chicago)。
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            // Billing_Start_Date and Billing_End_Date are listed as not nullable and exist only in
            // this view. The unofficial view has no such columns.
            string columnName = "Billing_Start_Date";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///帐户的账户计费周期的结束日期(今天凌晨2开始到第二天凌晨 1:00, 默认为 America/Chicago)。
        /// </summary>
        public string FnBillingEndDate(bool includeTableName = false)
        {
            string columnName = "Billing_End_Date";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///0=名称	1=电话号码
        /// </summary>
        public string FnItemType(bool includeTableName = false)
        {
            // Item_Type is nullable. When it is null, Item_Number_or_Name cannot be classified by
            // type.
            string columnName = "Item_Type";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户关联的项目编号或名称。 如果 Item_Type 为 0等于电话号码格式。
        /// </summary>
        public string FnItemNumberorName(bool includeTableName = false)
        {
            // MaxLength is 25 here and 255 for the site and organization columns. An equality
            // filter with a longer value cannot match any row.
            string columnName = "Item_Number_or_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户的网站名称。
        /// </summary>
        public string FnSiteName(bool includeTableName = false)
        {
            string columnName = "Site_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///帐户组织名称
        /// </summary>
        public string FnOrganizationName(bool includeTableName = false)
        {
            string columnName = "Organization_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///帐户关联的组织层次结构路径。
        /// </summary>
        public string FnOrganizationPath(bool includeTableName = false)
        {
            // Organization_Path is nullable and capped at 255 characters. A prefix match on it
            // must handle null rows.
            string columnName = "Organization_Path";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户关联的用户主姓
        /// </summary>
        public string FnSubscriberLastName(bool includeTableName = false)
        {
            string columnName = "Subscriber_Last_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户关联的用户名字
        /// </summary>
        public string FnSubscriberFirstName(bool includeTableName = false)
        {
            string columnName = "Subscriber_First_Name";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户的点支付选项。如果该选项不支持此模块写为 0。
        /// </summary>
        public string FnAllowOneTimeCharges(bool includeTableName = false)
        {
            // The three Allow flags are non-nullable booleans, so every row states each option
            // explicitly rather than leaving it unknown.
            string columnName = "Allow_One_Time_Charges";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户下的平摊支付选项。如果该选项不支持此模块写为 0。
        /// </summary>
        public string FnAllowRecurringCharges(bool includeTableName = false)
        {
            string columnName = "Allow_Recurring_Charges";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户下的通信费用。如果该选项不支持此模块写为 0。
        /// </summary>
        public string FnAllowCallCharges(bool includeTableName = false)
        {
            string columnName = "Allow_Call_Charges";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///账户类型
        ///0=项目	1=用户(手机号)	2=用户(备用段)
        /// </summary>
        public string FnAccountType(bool includeTableName = false)
        {
            // Account_Type is a non-nullable byte whose listed values are not checked in this
            // file. An unlisted value passes through unchanged.
            string columnName = "Account_Type";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///已应用此账户的用户主 GUID
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            // SubscriberGUID, SiteGUID and OrganizationGUID are all nullable. Joins on them must
            // allow rows with no linked subscriber, site or organization.
            string columnName = "SubscriberGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///已应用此账户网站GUID。
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string columnName = "SiteGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
        /// <summary>
        ///field name
        ///已应用此账户的组织 GUID
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string columnName = "OrganizationGUID";
            if (includeTableName)
            {
                columnName = "BillingAccountOfficialByNumber" + "." + columnName;
            }
            return columnName;
        }
    }
}
