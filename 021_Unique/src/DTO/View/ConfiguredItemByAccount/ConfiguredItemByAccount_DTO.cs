/*
 * Holds the column-name strings for the ConfiguredItemByAccount table or view and hands them out
 * through instance methods, either bare or prefixed with that name. SchemaDef keeps every name as
 * a compile-time constant. SchemaName reads those constants and applies one rule to each column:
 * when includeTableName is true, it joins TableOrViewName, a dot and the column name. No state is
 * kept between calls, so callers can build query text from any mix of these methods in any order.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfiguredItemByAccount
{
    /// <summary>
    /// Each Fd constant is the exact column text, and the C# name mostly drops the underscores:
    /// FdItemNumberorName maps to Item_Number_or_Name. Because these are const, their values are
    /// compiled into any assembly that reads them directly, so renaming a column means rebuilding
    /// those assemblies too.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This is both the value SchemaName.TableOrViewName returns and the prefix in every
        /// qualified field name, so changing it changes all of them at once.
        /// </summary>
        public const String TableOrViewName = "ConfiguredItemByAccount";
        public const String FdGUID = "GUID";
        public const String FdItemNumberorName = "Item_Number_or_Name";
        public const String FdItemType = "Item_Type";
        public const String FdItemDeleteDate = "Item_Delete_Date";
        public const String FdAccountNumber = "Account_Number";
        public const String FdAccountType = "Account_Type";
        public const String FdSite = "Site";
        public const String FdOrganizationName = "Organization_Name";
        public const String FdOrganizationPath = "Organization_Path";
        public const String FdBillingStartDate = "Billing_Start_Date";
        public const String FdBillingEndDate = "Billing_End_Date";
        public const String FdChargeType = "Charge_Type";
        /// <summary>
        /// This and the next three names are written joined rather than with underscores, and their
        /// casing differs (Guid here, GUID in SiteGUID). Each string is kept exactly as spelled.
        /// </summary>
        public const String FdBillingAccountGuid = "BillingAccountGuid";
        public const String FdSiteGUID = "SiteGUID";
        public const String FdOrganizationGUID = "OrganizationGUID";
        public const String FdItemTypeValue = "ItemTypeValue";
        public const String FdCustomerCode = "Customer_Code";
    }

    /// <summary>
    /// Every Fn method starts from its SchemaDef constant and, only when includeTableName is true,
    /// prefixes TableOrViewName and a dot. The class has no fields, so any instance returns the
    /// same results.
    /// </summary>
    public class SchemaName
    {
        public String TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID() gives "GUID", while FnGUID(true) gives "ConfiguredItemByAccount.GUID". Because
        /// the parameter defaults to false, a call with no argument yields the bare name.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdGUID;
            if (includeTableName)
            {
                // The qualified form is plain concatenation, with no brackets or quotes added
                // around either part.
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// FnItemNumberorName(true) yields "ConfiguredItemByAccount.Item_Number_or_Name"; the
        /// underscores stay in the string because only the member name drops them.
        /// </summary>
        public String FnItemNumberorName(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdItemNumberorName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnItemType(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdItemType;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnItemDeleteDate(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdItemDeleteDate;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnAccountNumber(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdAccountNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnAccountType(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdAccountType;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnSite(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdSite;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnOrganizationName(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdOrganizationName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnOrganizationPath(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdOrganizationPath;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnBillingStartDate(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdBillingStartDate;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnBillingEndDate(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdBillingEndDate;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnChargeType(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdChargeType;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnBillingAccountGuid(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdBillingAccountGuid;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnSiteGUID(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        public String FnOrganizationGUID(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdOrganizationGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// ItemTypeValue is a separate column from Item_Type, which FnItemType returns, so the two
        /// methods give different names and are not interchangeable.
        /// </summary>
        public String FnItemTypeValue(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdItemTypeValue;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// This is the last per-column accessor. A new column needs both a SchemaDef constant and a
        /// method following this pattern before SchemaName can return its name.
        /// </summary>
        public String FnCustomerCode(Boolean includeTableName = false)
        {
            String fieldName = SchemaDef.FdCustomerCode;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
    }
}
