using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Root = Unique.CoreBase.Root;

namespace Unique.DTO
{
    namespace Table
    {
        namespace BillingPeriodEmail
        {
            // General Table/View definitions, these are used internally in DAT layer/implementation
            public class SchemaDef
            {
                /// <summary>
                /// Constants are compiled into the calling code, so changing one means rebuilding
                /// those callers. Each value must also match the literal in SchemaName and the
                /// Column attributes on DTOBasic, because the same text is repeated in all three
                /// places.
                /// </summary>
                public const string TableOrViewName = "BillingPeriodEmail";
                public const string FdGUID = "GUID";
                public const string FdBillingPeriodGUID = "BillingPeriodGUID";
                public const string FdCustomerCodeGUID = "CustomerCodeGUID";
                /// <summary>
                /// The column is Log_Message although the property is LogMessage; the underscore
                /// belongs to the table name.
                /// </summary>
                public const string FdLogMessage = "Log_Message";
            }
            // More commonly-used table/view definitions. If you need more custom ones, you must define an alternate FlName.
            public class SchemaName
            {
                /// <summary>
                /// Returns the Table or View Name
                /// </summary>
                public string TableOrViewName()
                {
                    // Same text as SchemaDef.TableOrViewName; keep the two in step.
                    return "BillingPeriodEmail";
                }

                /// <summary>
                /// Specification
                /// 
                /// CSV Export Test Unique Guid
                /// </summary>
                public string FnGUID(bool includeTableName = false)
                {
                    // With includeTableName true this gives "BillingPeriodEmail.GUID", otherwise
                    // "GUID". The name is never quoted or bracketed, so it is used in SQL as
                    // written.
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodEmail.{columnName}" : columnName;

                    return ConditionalTableName("GUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// BillingPeriodGUID Unique Guid
                /// </summary>
                public string FnBillingPeriodGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodEmail.{columnName}" : columnName;

                    return ConditionalTableName("BillingPeriodGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// CustomerCodeGUID
                /// 
                /// Internal reference identifier for the Customer Code within all private datasets
                /// 
                /// This is the API's link between a Vendor's Customer Code/Client Code value and a Customer Code record.
                /// </summary>
                public string FnCustomerCodeGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodEmail.{columnName}" : columnName;

                    return ConditionalTableName("CustomerCodeGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Specific or generic message that caused this record to be logged.
                /// </summary>
                public string FnLogMessage(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodEmail.{columnName}" : columnName;

                    return ConditionalTableName("Log_Message");
                }
            }

            /// <summary>
            /// ExplicitColumns means only properties carrying NPoco.Column are mapped. GUID is the
            /// key NPoco uses to find a row of this table.
            /// </summary>
            [TableOrViewAttribute("BillingPeriodEmail")]
            [NPoco.TableName("BillingPeriodEmail")]
            [NPoco.PrimaryKey("GUID")]
            [NPoco.ExplicitColumns]
            [Serializable]
            public class DTOBasic :
                CoreBase.DTO.IDTOBase,
                CoreBase.DTO.GUIDField
            {

                /// <summary>
                /// Specification
                /// 
                /// CSV Export Test Unique Guid
                /// </summary>
                [PrimaryKey]
                [Column(nameof(GUID))]
                [NPoco.Column(nameof(GUID))]
                public Guid GUID { get; set; }

                /// <summary>
                /// Specification
                /// 
                /// BillingPeriodGUID Unique Guid
                /// </summary>
                [Column(nameof(BillingPeriodGUID))]
                [NPoco.Column(nameof(BillingPeriodGUID))]
                public Guid BillingPeriodGUID { get; set; }

                /// <summary>
                /// Specification
                /// 
                /// CustomerCodeGUID
                /// 
                /// Internal reference identifier for the Customer Code within all private datasets
                /// 
                /// This is the API's link between a Vendor's Customer Code/Client Code value and a Customer Code record.
                /// </summary>
                [Column(nameof(CustomerCodeGUID))]
                [NPoco.Column(nameof(CustomerCodeGUID))]
                public Guid? CustomerCodeGUID { get; set; }

                /// <summary>
                /// Specification
                /// 
                /// Specific or generic message that caused this record to be logged.
                /// </summary>
                [Column("Log_Message")]
                [NPoco.Column("Log_Message")]
                public string LogMessage { get; set; }

                /// <summary>
                /// Shallow copy. The members are Guid, Guid? and string, so the copy is independent
                /// of the original.
                /// </summary>
                public DTOBasic Copy()
                {
                    return (DTOBasic)this.MemberwiseClone();
                }
            }

            public class Compare
            {
                /// <summary>
                /// Both arguments must be non-null or a NullReferenceException is thrown.
                /// CustomerCodeGUID is nullable: two nulls match, but a null and a value do not.
                /// LogMessage compares ordinal and case-sensitive.
                /// </summary>
                public static bool IsMatch(
                    DTOBasic first,
                    DTOBasic second)
                {
                    if (first.GUID != second.GUID) return false;
                    if (first.BillingPeriodGUID != second.BillingPeriodGUID) return false;
                    if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
                    if (first.LogMessage != second.LogMessage) return false;

                    // All four columns, key included, must agree. A column added to DTOBasic must
                    // be added here too, or differences in it go unnoticed.
                    return true;
                }
            }

            public class Query : Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
            {
                public static Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
                {
                    // Returns a new helper on each call; nothing is cached.
                    return new Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
                }
            }
        }
    }
}
