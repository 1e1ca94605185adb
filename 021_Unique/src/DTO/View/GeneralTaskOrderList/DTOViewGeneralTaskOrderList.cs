/*
 * Supplies the name of the GeneralTaskOrderList table or view and of each of its columns as plain
 * strings, for code that builds or reads queries against it. There are two separate forms.
 * SchemaDef holds the names as compile-time constants. SchemaName returns them from instance
 * methods, and each of those can put "GeneralTaskOrderList." in front of the column name on
 * request. The two classes repeat the same literals instead of one reading the other, so renaming
 * a column means editing both. Neither class keeps any state, and their members can be called in
 * any order.
 */
using System;

namespace Unique.DTO.View.GeneralTaskOrderList
{
    /// <summary>
    /// Each Fd constant holds the column name exactly as the view spells it, underscores included,
    /// while the identifier drops the underscores; for example FdOrderorTicket holds
    /// "Order_or_Ticket". These are C# const fields, so their values are copied into any
    /// referencing assembly at compile time, and a changed value only reaches those callers after
    /// they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This is the bare view name with no schema part and no bracket or quote escaping.
        /// SchemaName.TableOrViewName returns the same literal, and every includeTableName prefix
        /// in SchemaName repeats it again, so a rename has to be made in all of those places.
        /// </summary>
        public const string TableOrViewName = "GeneralTaskOrderList";
        //GUID
        public const string FdGUID = "GUID";
        //Task_Name
        public const string FdTaskName = "Task_Name";
        //SiteGUID
        public const string FdSiteGUID = "SiteGUID";
        //Site
        public const string FdSite = "Site";
        //Order_or_Ticket
        public const string FdOrderorTicket = "Order_or_Ticket";
        //Alternate_Order_Number
        public const string FdAlternateOrderNumber = "Alternate_Order_Number";
        //Is_Trouble_Ticket
        public const string FdIsTroubleTicket = "Is_Trouble_Ticket";
        //Order_Trouble_Open_Date
        public const string FdOrderTroubleOpenDate = "Order_Trouble_Open_Date";
        //Order_Trouble_Due_Date
        public const string FdOrderTroubleDueDate = "Order_Trouble_Due_Date";
        //Order_Trouble_Close_Date
        public const string FdOrderTroubleCloseDate = "Order_Trouble_Close_Date";
        //Order_Trouble_Category
        public const string FdOrderTroubleCategory = "Order_Trouble_Category";
        //Order_Trouble_Portal_Request
        public const string FdOrderTroublePortalRequest = "Order_Trouble_Portal_Request";
        //Order_Trouble_Description
        public const string FdOrderTroubleDescription = "Order_Trouble_Description";
        //Order_Trouble_Misc_1
        public const string FdOrderTroubleMisc1 = "Order_Trouble_Misc_1";
        //Order_Trouble_Misc_2
        public const string FdOrderTroubleMisc2 = "Order_Trouble_Misc_2";
        //Order_Trouble_Misc_3
        public const string FdOrderTroubleMisc3 = "Order_Trouble_Misc_3";
        //Order_Trouble_Misc_4
        public const string FdOrderTroubleMisc4 = "Order_Trouble_Misc_4";
        //Order_Trouble_Misc_5
        public const string FdOrderTroubleMisc5 = "Order_Trouble_Misc_5";
        //Order_Trouble_Misc_6
        public const string FdOrderTroubleMisc6 = "Order_Trouble_Misc_6";
        //Order_Trouble_Misc_7
        public const string FdOrderTroubleMisc7 = "Order_Trouble_Misc_7";
        //Order_Trouble_Misc_8
        public const string FdOrderTroubleMisc8 = "Order_Trouble_Misc_8";
        //Order_Trouble_Misc_9
        public const string FdOrderTroubleMisc9 = "Order_Trouble_Misc_9";
        //Order_Trouble_Misc_10
        public const string FdOrderTroubleMisc10 = "Order_Trouble_Misc_10";
        //Order_Trouble_Misc_11
        public const string FdOrderTroubleMisc11 = "Order_Trouble_Misc_11";
        //Order_Trouble_Misc_12
        public const string FdOrderTroubleMisc12 = "Order_Trouble_Misc_12";
        //Order_Trouble_Misc_13
        public const string FdOrderTroubleMisc13 = "Order_Trouble_Misc_13";
        //Order_Trouble_Misc_14
        public const string FdOrderTroubleMisc14 = "Order_Trouble_Misc_14";
        //Order_Trouble_Misc_15
        public const string FdOrderTroubleMisc15 = "Order_Trouble_Misc_15";
        //Order_Trouble_Misc_16
        public const string FdOrderTroubleMisc16 = "Order_Trouble_Misc_16";
        //Order_Trouble_Misc_17
        public const string FdOrderTroubleMisc17 = "Order_Trouble_Misc_17";
        //Order_Trouble_Misc_18
        public const string FdOrderTroubleMisc18 = "Order_Trouble_Misc_18";
        //Order_Trouble_Misc_19
        public const string FdOrderTroubleMisc19 = "Order_Trouble_Misc_19";
        //Order_Trouble_Misc_20
        public const string FdOrderTroubleMisc20 = "Order_Trouble_Misc_20";
        //Order_Trouble_Misc_21
        public const string FdOrderTroubleMisc21 = "Order_Trouble_Misc_21";
        //Order_Trouble_Misc_22
        public const string FdOrderTroubleMisc22 = "Order_Trouble_Misc_22";
        //Order_Trouble_Misc_23
        public const string FdOrderTroubleMisc23 = "Order_Trouble_Misc_23";
        //Order_Trouble_Misc_24
        public const string FdOrderTroubleMisc24 = "Order_Trouble_Misc_24";
        //Order_Trouble_Misc_25
        public const string FdOrderTroubleMisc25 = "Order_Trouble_Misc_25";
        //Order_Trouble_Misc_26
        public const string FdOrderTroubleMisc26 = "Order_Trouble_Misc_26";
        //Order_Trouble_Misc_27
        public const string FdOrderTroubleMisc27 = "Order_Trouble_Misc_27";
        //Order_Trouble_Misc_28
        public const string FdOrderTroubleMisc28 = "Order_Trouble_Misc_28";
        //Order_Trouble_Misc_29
        public const string FdOrderTroubleMisc29 = "Order_Trouble_Misc_29";
        //Order_Trouble_Misc_30
        public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";
        //Priority_Number
        public const string FdPriorityNumber = "Priority_Number";
        //Task_Subject
        public const string FdTaskSubject = "Task_Subject";
        //Open_Date
        public const string FdOpenDate = "Open_Date";
        //Due_Date
        public const string FdDueDate = "Due_Date";
        //Close_Date
        public const string FdCloseDate = "Close_Date";
        //General_Task_Type
        public const string FdGeneralTaskType = "General_Task_Type";
        //General_Task_Status
        public const string FdGeneralTaskStatus = "General_Task_Status";
        //Estimated_Hours_To_Complete
        public const string FdEstimatedHoursToComplete = "Estimated_Hours_To_Complete";
        //Estimated_Days_To_Complete
        public const string FdEstimatedDaysToComplete = "Estimated_Days_To_Complete";
        //Organization_Name
        public const string FdOrganizationName = "Organization_Name";
        //General_Task_Misc_1
        public const string FdGeneralTaskMisc1 = "General_Task_Misc_1";
        //General_Task_Misc_2
        public const string FdGeneralTaskMisc2 = "General_Task_Misc_2";
        //General_Task_Misc_3
        public const string FdGeneralTaskMisc3 = "General_Task_Misc_3";
        //General_Task_Misc_4
        public const string FdGeneralTaskMisc4 = "General_Task_Misc_4";
        //General_Task_Misc_5
        public const string FdGeneralTaskMisc5 = "General_Task_Misc_5";
        //Task_Description
        public const string FdTaskDescription = "Task_Description";
        //Vendor_Award_Date
        public const string FdVendorAwardDate = "Vendor_Award_Date";
        //Delivery_Date
        public const string FdDeliveryDate = "Delivery_Date";

    }

    /// <summary>
    /// SchemaName has no fields, so every instance gives identical answers and one instance can be
    /// shared freely. Its methods follow the order of the constants in SchemaDef, one Fn method per
    /// column constant. Each one starts from the literal column name and, only when
    /// includeTableName is true, puts the view name and a dot in front. Nothing is quoted or
    /// bracketed.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// GeneralTaskOrderList
        /// </summary>
        public string TableOrViewName()
        {
            // This holds the same value as SchemaDef.TableOrViewName, but as a method rather than
            // a constant. Its result is therefore looked up at run time from this assembly instead
            // of being compiled into the callers.
            return "GeneralTaskOrderList";
        }
        /// <summary>
        /// GUID, PrimaryKey, UniqueIdentifier
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The unqualified column name is the default, so a caller that leaves out the argument
            // gets the bare "GUID".
            var rtn = "GUID";
            // Qualification must be asked for: leaving out the argument or passing false skips
            // this branch entirely.
            if (includeTableName)
            {
                // Worked example: FnGUID(true) gives "GeneralTaskOrderList.GUID". This qualified
                // form names this view's GUID explicitly when another source in the same statement
                // also has a GUID column.
                rtn = "GeneralTaskOrderList." + rtn;
            }
            // When no prefix was added, the interned literal itself is returned; only the
            // qualified form builds a new string. Neither path can produce null or an empty
            // string.
            return rtn;
        }
        /// <summary>
        /// Task_Name, NotNull, System.String
        /// </summary>
        public string FnTaskName(bool includeTableName = false)
        {
            // The NotNull in the summary describes the column's data, not this method. The
            // returned string is non-null either way, because both branches assign a literal or a
            // concatenation of literals.
            var rtn = "Task_Name";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// SiteGUID, NotNull, UniqueIdentifier
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            // Here the view's column name, the SchemaDef value and the method suffix are all
            // spelled "SiteGUID", so only the Fd/Fn prefix separates the identifiers from the
            // string.
            var rtn = "SiteGUID";
            if (includeTableName)
            {
                // FnSiteGUID(true) gives "GeneralTaskOrderList.SiteGUID". Only one level of
                // qualification is ever added; no schema or database part is included.
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Site, NotNull, System.String
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            // The flag is the only input, so FnSite(false) is always "Site" and FnSite(true) is
            // always "GeneralTaskOrderList.Site". A caller can compute either value once and reuse
            // it.
            var rtn = "Site";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_or_Ticket, Nullable, System.String
        /// </summary>
        public string FnOrderorTicket(bool includeTableName = false)
        {
            // The view spells this column with a lowercase "or" between underscores,
            // "Order_or_Ticket", whereas the identifiers read OrderorTicket. Any lookup by string
            // must use the underscored form returned here.
            var rtn = "Order_or_Ticket";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Alternate_Order_Number, Nullable, Nullable`1
        /// </summary>
        public string FnAlternateOrderNumber(bool includeTableName = false)
        {
            // Nullable`1 in the summary is the CLR name of the generic Nullable<T>, so the
            // column's values map to a nullable value type. This method still returns only the
            // column name, never a type or a value.
            var rtn = "Alternate_Order_Number";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Is_Trouble_Ticket, Nullable, Nullable`1
        /// </summary>
        public string FnIsTroubleTicket(bool includeTableName = false)
        {
            // The result never depends on the column's data type: FnIsTroubleTicket(true) gives
            // "GeneralTaskOrderList.Is_Trouble_Ticket", built the same way as the string-typed
            // columns.
            var rtn = "Is_Trouble_Ticket";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Open_Date, Nullable, Nullable`1
        /// </summary>
        public string FnOrderTroubleOpenDate(bool includeTableName = false)
        {
            // All the Order_Trouble_* names share that prefix as plain string literals. A typo in
            // one of them would only show up when the statement runs against the database, not
            // when the code compiles.
            var rtn = "Order_Trouble_Open_Date";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Due_Date, Nullable, Nullable`1
        /// </summary>
        public string FnOrderTroubleDueDate(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Due_Date";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Close_Date, Nullable, Nullable`1
        /// </summary>
        public string FnOrderTroubleCloseDate(bool includeTableName = false)
        {
            // The open, due and close dates for the order or ticket each have their own method
            // here. The task-level Open_Date, Due_Date and Close_Date further down are different
            // columns with different names.
            var rtn = "Order_Trouble_Close_Date";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Category, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleCategory(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Category";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Portal_Request, Nullable, System.String
        /// </summary>
        public string FnOrderTroublePortalRequest(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Portal_Request";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Description, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleDescription(bool includeTableName = false)
        {
            // Order_Trouble_Description and Task_Description are separate columns; picking the
            // wrong method would silently read or filter the other text.
            var rtn = "Order_Trouble_Description";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_1, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc1(bool includeTableName = false)
        {
            // Order_Trouble_Misc_1 through Order_Trouble_Misc_30 form a numbered run with one
            // method each. The number in each method name matches the suffix of the string it
            // returns, so FnOrderTroubleMisc7() gives "Order_Trouble_Misc_7".
            var rtn = "Order_Trouble_Misc_1";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_2, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc2(bool includeTableName = false)
        {
            // No method takes an index, so each numbered Misc column can only be reached by
            // calling its own method.
            var rtn = "Order_Trouble_Misc_2";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_3, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc3(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_3";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_4, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc4(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_4";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_5, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc5(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_5";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_6, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc6(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_6";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_7, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc7(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_7";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_8, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc8(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_8";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_9, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc9(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_9";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_10, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc10(bool includeTableName = false)
        {
            // Two-digit suffixes have no padding: the name is "Order_Trouble_Misc_10", not
            // "Order_Trouble_Misc_010".
            var rtn = "Order_Trouble_Misc_10";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_11, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc11(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_11";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_12, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc12(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_12";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_13, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc13(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_13";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_14, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc14(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_14";
            if (includeTableName)
            {
                // With the flag set, the prefix goes in front of the whole column name, giving
                // "GeneralTaskOrderList.Order_Trouble_Misc_14".
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_15, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc15(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_15";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_16, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc16(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_16";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_17, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc17(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_17";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_18, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc18(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_18";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_19, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc19(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_19";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_20, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc20(bool includeTableName = false)
        {
            // Like every method in this class, the column literal is assigned first and only then
            // possibly prefixed, so the bare name always ends the returned string.
            var rtn = "Order_Trouble_Misc_20";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_21, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc21(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_21";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_22, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc22(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_22";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_23, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc23(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_23";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_24, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc24(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_24";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_25, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc25(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_25";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_26, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc26(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_26";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_27, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc27(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_27";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_28, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc28(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_28";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_29, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc29(bool includeTableName = false)
        {
            var rtn = "Order_Trouble_Misc_29";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Order_Trouble_Misc_30, Nullable, System.String
        /// </summary>
        public string FnOrderTroubleMisc30(bool includeTableName = false)
        {
            // Order_Trouble_Misc_30 is the last of the numbered order/trouble columns. The next
            // numbered group, General_Task_Misc_1 to General_Task_Misc_5, is a separate set with
            // its own prefix.
            var rtn = "Order_Trouble_Misc_30";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Priority_Number, Nullable, Nullable`1
        /// </summary>
        public string FnPriorityNumber(bool includeTableName = false)
        {
            // Per its summary, Priority_Number maps to a nullable value type, so rows can lack a
            // priority. The name returned here is the same in either case.
            var rtn = "Priority_Number";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Task_Subject, Nullable, System.String
        /// </summary>
        public string FnTaskSubject(bool includeTableName = false)
        {
            var rtn = "Task_Subject";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Open_Date, Nullable, Nullable`1
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            // Open_Date, Due_Date and Close_Date have no prefix in the view, unlike the
            // Order_Trouble_*_Date columns. Passing includeTableName = true gives them an
            // unambiguous form such as "GeneralTaskOrderList.Open_Date".
            var rtn = "Open_Date";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Due_Date, Nullable, Nullable`1
        /// </summary>
        public string FnDueDate(bool includeTableName = false)
        {
            var rtn = "Due_Date";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Close_Date, Nullable, Nullable`1
        /// </summary>
        public string FnCloseDate(bool includeTableName = false)
        {
            var rtn = "Close_Date";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// General_Task_Type, Nullable, System.String
        /// </summary>
        public string FnGeneralTaskType(bool includeTableName = false)
        {
            // This returns only the view's column name, "General_Task_Type"; it does not look
            // anything up in a type table.
            var rtn = "General_Task_Type";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// General_Task_Status, Nullable, System.String
        /// </summary>
        public string FnGeneralTaskStatus(bool includeTableName = false)
        {
            var rtn = "General_Task_Status";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Estimated_Hours_To_Complete, Nullable, Nullable`1
        /// </summary>
        public string FnEstimatedHoursToComplete(bool includeTableName = false)
        {
            // Hours and days to complete are two independent columns, each with its own method;
            // nothing here converts one into the other.
            var rtn = "Estimated_Hours_To_Complete";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Estimated_Days_To_Complete, Nullable, Nullable`1
        /// </summary>
        public string FnEstimatedDaysToComplete(bool includeTableName = false)
        {
            var rtn = "Estimated_Days_To_Complete";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Organization_Name, Nullable, System.String
        /// </summary>
        public string FnOrganizationName(bool includeTableName = false)
        {
            // FnOrganizationName(true) gives "GeneralTaskOrderList.Organization_Name"; without the
            // flag it gives "Organization_Name".
            var rtn = "Organization_Name";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// General_Task_Misc_1, Nullable, System.String
        /// </summary>
        public string FnGeneralTaskMisc1(bool includeTableName = false)
        {
            // General_Task_Misc_1 through General_Task_Misc_5 follow the same numbering pattern as
            // the Order_Trouble_Misc columns, with a different prefix; FnGeneralTaskMisc3() gives
            // "General_Task_Misc_3".
            var rtn = "General_Task_Misc_1";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// General_Task_Misc_2, Nullable, System.String
        /// </summary>
        public string FnGeneralTaskMisc2(bool includeTableName = false)
        {
            var rtn = "General_Task_Misc_2";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// General_Task_Misc_3, Nullable, System.String
        /// </summary>
        public string FnGeneralTaskMisc3(bool includeTableName = false)
        {
            var rtn = "General_Task_Misc_3";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// General_Task_Misc_4, Nullable, System.String
        /// </summary>
        public string FnGeneralTaskMisc4(bool includeTableName = false)
        {
            var rtn = "General_Task_Misc_4";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// General_Task_Misc_5, Nullable, System.String
        /// </summary>
        public string FnGeneralTaskMisc5(bool includeTableName = false)
        {
            var rtn = "General_Task_Misc_5";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Task_Description, Nullable, System.String
        /// </summary>
        public string FnTaskDescription(bool includeTableName = false)
        {
            var rtn = "Task_Description";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Vendor_Award_Date, Nullable, Nullable`1
        /// </summary>
        public string FnVendorAwardDate(bool includeTableName = false)
        {
            // Vendor_Award_Date and Delivery_Date end the list, in the same order as the last two
            // SchemaDef constants.
            var rtn = "Vendor_Award_Date";
            if (includeTableName)
            {
                rtn = "GeneralTaskOrderList." + rtn;
            }
            return rtn;
        }
        /// <summary>
        /// Delivery_Date, Nullable, Nullable`1
        /// </summary>
        public string FnDeliveryDate(bool includeTableName = false)
        {
            var rtn = "Delivery_Date";
            if (includeTableName)
            {
                // As in every other Fn method, the prefix here is a repeated literal rather than a
                // call to TableOrViewName(). Changing the view name only in that method would
                // leave all qualified column names unchanged.
                rtn = "GeneralTaskOrderList." + rtn;
            }
            // Returns either "Delivery_Date" or "GeneralTaskOrderList.Delivery_Date", never null
            // or empty.
            return rtn;
        }
    }

}
