/*
 * Describes the GeneralTaskAccountHistory view so the data layer can read its rows. SchemaDef
 * gives the view name and its thirty-one column names as constants, and SchemaName returns the
 * same names from instance methods, either bare or prefixed with the view name for use in joins.
 * DTOBasic is the row object: each property carries two Column attributes naming its column, and
 * the class attributes tie it to the view. Query closes CommonQuery over DTOBasic. Every column
 * name is typed out separately in each of these places, so renaming a column means editing the
 * constant, the method's two literals and both attributes.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.GeneralTaskAccountHistory
{
    /// <summary>
    /// Const values are copied into calling code at compile time, so a change here reaches other
    /// assemblies only after they are rebuilt. The constants follow DTOBasic's property order.
    /// </summary>
    public class SchemaDef
    {
        public const               string TableOrViewName                              = "GeneralTaskAccountHistory"                              ;
        public const               string FdGUID                                       = "GUID"                                                   ;
        public const               string FdTaskName                                   = "Task_Name"                                              ;
        /// <summary>
        /// SiteGUID and Site are two separate columns, a key and a text value. Their constants
        /// differ only in the GUID suffix, which has no underscore before it.
        /// </summary>
        public const               string FdSiteGUID                                   = "SiteGUID"                                               ;
        public const               string FdSite                                       = "Site"                                                   ;
        public const               string FdPriorityNumber                             = "Priority_Number"                                        ;
        public const               string FdTaskSubject                                = "Task_Subject"                                           ;
        public const               string FdOpenDate                                   = "Open_Date"                                              ;
        public const               string FdDueDate                                    = "Due_Date"                                               ;
        public const               string FdCloseDate                                  = "Close_Date"                                             ;
        public const               string FdGeneralTaskType                            = "General_Task_Type"                                      ;
        public const               string FdGeneralTaskStatus                          = "General_Task_Status"                                    ;
        public const               string FdEstimatedHoursToComplete                   = "Estimated_Hours_To_Complete"                            ;
        public const               string FdEstimatedDaysToComplete                    = "Estimated_Days_To_Complete"                             ;
        public const               string FdBillingAccountGUID                         = "BillingAccountGUID"                                     ;
        public const               string FdBillingStartDate                           = "Billing_Start_Date"                                     ;
        public const               string FdBillingEndDate                             = "Billing_End_Date"                                       ;
        public const               string FdAccountNumber                              = "Account_Number"                                         ;
        public const               string FdOrganizationName                           = "Organization_Name"                                      ;
        public const               string FdOrganizationGUID                           = "OrganizationGUID"                                       ;
        public const               string FdSubscriberGUID                             = "SubscriberGUID"                                         ;
        public const               string FdSubscriberEmailAddress                     = "Subscriber_Email_Address"                               ;
        public const               string FdSubscriberFirstName                        = "Subscriber_First_Name"                                  ;
        public const               string FdSubscriberLastName                         = "Subscriber_Last_Name"                                   ;
        /// <summary>
        /// The five Misc columns put an underscore before the digit, so FdGeneralTaskMisc1 maps to
        /// General_Task_Misc_1. The digit cannot simply be appended to the identifier's words.
        /// </summary>
        public const               string FdGeneralTaskMisc1                           = "General_Task_Misc_1"                                    ;
        public const               string FdGeneralTaskMisc2                           = "General_Task_Misc_2"                                    ;
        public const               string FdGeneralTaskMisc3                           = "General_Task_Misc_3"                                    ;
        public const               string FdGeneralTaskMisc4                           = "General_Task_Misc_4"                                    ;
        public const               string FdGeneralTaskMisc5                           = "General_Task_Misc_5"                                    ;
        public const               string FdTaskDescription                            = "Task_Description"                                       ;
        public const               string FdVendorAwardDate                            = "Vendor_Award_Date"                                      ;
        public const               string FdDeliveryDate                               = "Delivery_Date"                                          ;
    }
    /// <summary>
    /// The class has no fields, so every instance returns the same strings. Each method holds its
    /// own bare and prefixed literals instead of combining TableOrViewName with SchemaDef, so both
    /// literals must change together.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "GeneralTaskAccountHistory";
        }
        /// <summary>
        /// FnGUID() gives GUID and FnGUID(true) gives GeneralTaskAccountHistory.GUID. The prefixed
        /// form matters when the view is joined with another source that has its own GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.GUID";
            }
            return result;
        }
        public string FnTaskName(bool includeTableName = false)
        {
            string result = "Task_Name";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Task_Name";
            }
            return result;
        }
        /// <summary>
        /// Returns SiteGUID with no underscores, matching the key column rather than FnSite's text
        /// column.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = "SiteGUID";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.SiteGUID";
            }
            return result;
        }
        /// <summary>
        /// Site is a short name that another joined table could also use. Passing true yields
        /// GeneralTaskAccountHistory.Site and removes the ambiguity.
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string result = "Site";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Site";
            }
            return result;
        }
        public string FnPriorityNumber(bool includeTableName = false)
        {
            string result = "Priority_Number";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Priority_Number";
            }
            return result;
        }
        public string FnTaskSubject(bool includeTableName = false)
        {
            string result = "Task_Subject";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Task_Subject";
            }
            return result;
        }
        /// <summary>
        /// Returns only the column name; nothing here formats or converts the date. The same holds
        /// for the other date columns.
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            string result = "Open_Date";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Open_Date";
            }
            return result;
        }
        public string FnDueDate(bool includeTableName = false)
        {
            string result = "Due_Date";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Due_Date";
            }
            return result;
        }
        public string FnCloseDate(bool includeTableName = false)
        {
            string result = "Close_Date";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Close_Date";
            }
            return result;
        }
        public string FnGeneralTaskType(bool includeTableName = false)
        {
            string result = "General_Task_Type";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.General_Task_Type";
            }
            return result;
        }
        public string FnGeneralTaskStatus(bool includeTableName = false)
        {
            string result = "General_Task_Status";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.General_Task_Status";
            }
            return result;
        }
        public string FnEstimatedHoursToComplete(bool includeTableName = false)
        {
            string result = "Estimated_Hours_To_Complete";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Estimated_Hours_To_Complete";
            }
            return result;
        }
        public string FnEstimatedDaysToComplete(bool includeTableName = false)
        {
            string result = "Estimated_Days_To_Complete";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Estimated_Days_To_Complete";
            }
            return result;
        }
        /// <summary>
        /// BillingAccountGUID also appears under the same bare name in the funded-program views, so
        /// when those are joined with this one only the includeTableName form picks the right
        /// column.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string result = "BillingAccountGUID";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.BillingAccountGUID";
            }
            return result;
        }
        public string FnBillingStartDate(bool includeTableName = false)
        {
            string result = "Billing_Start_Date";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Billing_Start_Date";
            }
            return result;
        }
        public string FnBillingEndDate(bool includeTableName = false)
        {
            string result = "Billing_End_Date";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Billing_End_Date";
            }
            return result;
        }
        /// <summary>
        /// Account_Number likewise appears unqualified in other views, so in a join the prefixed
        /// form GeneralTaskAccountHistory.Account_Number is needed.
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            string result = "Account_Number";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Account_Number";
            }
            return result;
        }
        public string FnOrganizationName(bool includeTableName = false)
        {
            string result = "Organization_Name";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Organization_Name";
            }
            return result;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string result = "OrganizationGUID";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.OrganizationGUID";
            }
            return result;
        }
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string result = "SubscriberGUID";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.SubscriberGUID";
            }
            return result;
        }
        public string FnSubscriberEmailAddress(bool includeTableName = false)
        {
            string result = "Subscriber_Email_Address";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Subscriber_Email_Address";
            }
            return result;
        }
        public string FnSubscriberFirstName(bool includeTableName = false)
        {
            string result = "Subscriber_First_Name";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Subscriber_First_Name";
            }
            return result;
        }
        public string FnSubscriberLastName(bool includeTableName = false)
        {
            string result = "Subscriber_Last_Name";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Subscriber_Last_Name";
            }
            return result;
        }
        /// <summary>
        /// The Misc methods return General_Task_Misc_1 through General_Task_Misc_5, each with an
        /// underscore before its digit. A new Misc column would need a constant, a method with both
        /// literals and a DTOBasic property.
        /// </summary>
        public string FnGeneralTaskMisc1(bool includeTableName = false)
        {
            string result = "General_Task_Misc_1";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.General_Task_Misc_1";
            }
            return result;
        }
        public string FnGeneralTaskMisc2(bool includeTableName = false)
        {
            string result = "General_Task_Misc_2";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.General_Task_Misc_2";
            }
            return result;
        }
        public string FnGeneralTaskMisc3(bool includeTableName = false)
        {
            string result = "General_Task_Misc_3";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.General_Task_Misc_3";
            }
            return result;
        }
        public string FnGeneralTaskMisc4(bool includeTableName = false)
        {
            string result = "General_Task_Misc_4";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.General_Task_Misc_4";
            }
            return result;
        }
        public string FnGeneralTaskMisc5(bool includeTableName = false)
        {
            string result = "General_Task_Misc_5";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.General_Task_Misc_5";
            }
            return result;
        }
        public string FnTaskDescription(bool includeTableName = false)
        {
            string result = "Task_Description";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Task_Description";
            }
            return result;
        }
        public string FnVendorAwardDate(bool includeTableName = false)
        {
            string result = "Vendor_Award_Date";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Vendor_Award_Date";
            }
            return result;
        }
        public string FnDeliveryDate(bool includeTableName = false)
        {
            string result = "Delivery_Date";
            if (includeTableName)
            {
                result = "GeneralTaskAccountHistory.Delivery_Date";
            }
            return result;
        }
    }


    /// <summary>
    /// Serializable lets .NET runtime serializers accept the type. ExplicitColumns, as in NPoco,
    /// maps only properties with a Column attribute, so a property added without one is not read
    /// from the view.
    /// </summary>
    [Serializable]
    [TableOrView("GeneralTaskAccountHistory")]
    [TableName("GeneralTaskAccountHistory"), ExplicitColumns] 
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID and SiteGUID are the only non-nullable Guid properties here. BillingAccountGUID,
        /// OrganizationGUID and SubscriberGUID are nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
         public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Task_Name")]
        [Unique.Lib.NPoco.Column("Task_Name")]
         public string TaskName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
         public Guid SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
         public string Site { get; set; }

        /// <summary>
        /// Nullable int, so a task without a priority is held as null rather than 0. The estimated
        /// hours and days columns use the same pattern.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Priority_Number")]
        [Unique.Lib.NPoco.Column("Priority_Number")]
         public int? PriorityNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Task_Subject")]
        [Unique.Lib.NPoco.Column("Task_Subject")]
         public string TaskSubject { get; set; }

        /// <summary>
        /// All the date properties in this view are DateTime?, so a task that is not yet closed or
        /// due can carry null. This differs from ResolutionDate in the transfer summary view, which
        /// is non-nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")]
         public DateTime? OpenDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
         public DateTime? DueDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")]
         public DateTime? CloseDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("General_Task_Type")]
        [Unique.Lib.NPoco.Column("General_Task_Type")]
         public string GeneralTaskType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("General_Task_Status")]
        [Unique.Lib.NPoco.Column("General_Task_Status")]
         public string GeneralTaskStatus { get; set; }

        /// <summary>
        /// Hours and days come from two independent columns. Nothing in this class derives one from
        /// the other or checks that they agree.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Estimated_Hours_To_Complete")]
        [Unique.Lib.NPoco.Column("Estimated_Hours_To_Complete")]
         public int? EstimatedHoursToComplete { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Estimated_Days_To_Complete")]
        [Unique.Lib.NPoco.Column("Estimated_Days_To_Complete")]
         public int? EstimatedDaysToComplete { get; set; }

        /// <summary>
        /// Nullable here, while the underfunded-transfers view declares BillingAccountGUID as a
        /// non-nullable Guid. Code moving the value between the two DTOs must handle null, for
        /// example with ?? or .HasValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
         public Guid? BillingAccountGUID { get; set; }

        /// <summary>
        /// Start and end come from separate columns, and this class does not check that start
        /// precedes end or that either is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
         public DateTime? BillingStartDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        [Unique.Lib.NPoco.Column("Billing_End_Date")]
         public DateTime? BillingEndDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
         public string AccountNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
         public string OrganizationName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
         public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
         public Guid? SubscriberGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Email_Address")]
        [Unique.Lib.NPoco.Column("Subscriber_Email_Address")]
         public string SubscriberEmailAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_First_Name")]
        [Unique.Lib.NPoco.Column("Subscriber_First_Name")]
         public string SubscriberFirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Last_Name")]
        [Unique.Lib.NPoco.Column("Subscriber_Last_Name")]
         public string SubscriberLastName { get; set; }

        /// <summary>
        /// The Misc columns are plain strings with no type of their own, so any parsing of their
        /// contents happens outside this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_1")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_1")]
         public string GeneralTaskMisc1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_2")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_2")]
         public string GeneralTaskMisc2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_3")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_3")]
         public string GeneralTaskMisc3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_4")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_4")]
         public string GeneralTaskMisc4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("General_Task_Misc_5")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_5")]
         public string GeneralTaskMisc5 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Task_Description")]
        [Unique.Lib.NPoco.Column("Task_Description")]
         public string TaskDescription { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Vendor_Award_Date")]
        [Unique.Lib.NPoco.Column("Vendor_Award_Date")]
         public DateTime? VendorAwardDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Delivery_Date")]
        [Unique.Lib.NPoco.Column("Delivery_Date")]
         public DateTime? DeliveryDate { get; set; }
        
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a Guid, nullable value type
        /// or string, and strings cannot be altered in place, so changing the copy never changes
        /// the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    /// <summary>
    /// Adds no members; all querying behaviour comes from CommonQuery with DTOBasic as the row
    /// type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
