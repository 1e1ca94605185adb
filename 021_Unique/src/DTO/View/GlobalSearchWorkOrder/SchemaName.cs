
/*
 * Produces the column names of the GlobalSearchWorkOrder view as strings, either bare or qualified
 * with the view name and a dot. Every Fn method follows the same three steps: assign a literal
 * column name, prepend "GlobalSearchWorkOrder." when includeTableName is true, and return the
 * result. No method reads or changes instance state, so calls can be made in any order and one
 * instance can be shared freely. The literals match the constants in SchemaDef, so renaming a
 * column means editing both classes. The view name is repeated as a literal inside each method
 * rather than taken from TableOrViewName.
 */
namespace Unique.DTO.View.GlobalSearchWorkOrder {
    /// <summary>
    /// <para>GlobalSearchWorkOrder</para>
    /// </summary>
    public class SchemaName {

        public string TableOrViewName() {
            // Returns the same text as SchemaDef.TableOrViewName. The Fn methods do not call this
            // method, so changing the view name here alone leaves every qualified name unchanged.
            return "GlobalSearchWorkOrder";
        }

        /// <summary>
        /// <para>GUID</para>
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            // With the default includeTableName of false the result is the bare literal, so
            // FnGUID() returns "GUID".
            string x = "GUID";
            if (includeTableName) {
                // Qualifying is plain concatenation: FnGUID(true) returns
                // "GlobalSearchWorkOrder.GUID", with no brackets or quotes added around either
                // part.
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SolrCategory</para>
        /// </summary>
        public string FnSolrCategory(bool includeTableName = false) {
            // The literal matches SchemaDef.FdSolrCategory, and FnSolrCategory(true) yields
            // "GlobalSearchWorkOrder.SolrCategory".
            string x = "SolrCategory";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SiteGUID</para>
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false) {
            // Id columns such as this one take the same path as every other column. The method
            // applies no type-specific handling, only the optional prefix.
            string x = "SiteGUID";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>WorkFlowGUID</para>
        /// </summary>
        public string FnWorkFlowGUID(bool includeTableName = false) {
            // FnWorkFlowGUID() returns "WorkFlowGUID" with no underscore, unlike the
            // "SecondarySearchField_WorkFlow_Name" literal returned by
            // FnSecondarySearchFieldWorkFlowName.
            string x = "WorkFlowGUID";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>Created_By_User_GUID</para>
        /// </summary>
        public string FnCreatedByUserGUID(bool includeTableName = false) {
            // The literal keeps its underscores even though the method name drops them, so
            // FnCreatedByUserGUID(true) returns "GlobalSearchWorkOrder.Created_By_User_GUID".
            string x = "Created_By_User_GUID";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>BuildingGUID</para>
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false) {
            string x = "BuildingGUID";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SwitchGUID</para>
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false) {
            string x = "SwitchGUID";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>OrganizationGUID</para>
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false) {
            string x = "OrganizationGUID";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SubscriberGUID</para>
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false) {
            string x = "SubscriberGUID";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>AccountGUID</para>
        /// </summary>
        public string FnAccountGUID(bool includeTableName = false) {
            string x = "AccountGUID";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>WorkOrderCategoryGUID</para>
        /// </summary>
        public string FnWorkOrderCategoryGUID(bool includeTableName = false) {
            // FnWorkOrderCategoryGUID(true) returns "GlobalSearchWorkOrder.WorkOrderCategoryGUID".
            // A separate literal, "SecondarySearchField_Work_Order_Category", comes from
            // FnSecondarySearchFieldWorkOrderCategory.
            string x = "WorkOrderCategoryGUID";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>TCOGuid</para>
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false) {
            // The literal is spelled "TCOGuid", with a different letter case from the other id
            // columns, and it is returned exactly as written. Code that matches names
            // case-sensitively must use this spelling.
            string x = "TCOGuid";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>PrimarySearchField_Order_Number</para>
        /// </summary>
        public string FnPrimarySearchFieldOrderNumber(bool includeTableName = false) {
            // FnPrimarySearchFieldOrderNumber() returns "PrimarySearchField_Order_Number". The
            // "PrimarySearchField_" text is part of the column name itself and is not added by
            // this method.
            string x = "PrimarySearchField_Order_Number";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Description</para>
        /// </summary>
        public string FnSecondarySearchFieldDescription(bool includeTableName = false) {
            // Only the view-name prefix is optional, and the "SecondarySearchField_" text stays in
            // both forms. When qualified, this method returns
            // "GlobalSearchWorkOrder.SecondarySearchField_Description".
            string x = "SecondarySearchField_Description";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Current_Status</para>
        /// </summary>
        public string FnSecondarySearchFieldCurrentStatus(bool includeTableName = false) {
            string x = "SecondarySearchField_Current_Status";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Alternate_Order_Number</para>
        /// </summary>
        public string FnSecondarySearchFieldAlternateOrderNumber(bool includeTableName = false) {
            string x = "SecondarySearchField_Alternate_Order_Number";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Contact_Name</para>
        /// </summary>
        public string FnSecondarySearchFieldContactName(bool includeTableName = false) {
            // Contact name and phone are separate columns. Each method returns only its own
            // literal, here "SecondarySearchField_Contact_Name".
            string x = "SecondarySearchField_Contact_Name";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Contact_Phone</para>
        /// </summary>
        public string FnSecondarySearchFieldContactPhone(bool includeTableName = false) {
            string x = "SecondarySearchField_Contact_Phone";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>DateSearchField_Open_Date</para>
        /// </summary>
        public string FnDateSearchFieldOpenDate(bool includeTableName = false) {
            // Date columns get no special handling here. The method returns only a name string,
            // such as "DateSearchField_Open_Date", and nothing about the column's type.
            string x = "DateSearchField_Open_Date";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>DateSearchField_Close_Date</para>
        /// </summary>
        public string FnDateSearchFieldCloseDate(bool includeTableName = false) {
            string x = "DateSearchField_Close_Date";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>DateSearchField_System_Open_Date</para>
        /// </summary>
        public string FnDateSearchFieldSystemOpenDate(bool includeTableName = false) {
            // "System" is part of the literal, so FnDateSearchFieldSystemOpenDate(true) gives
            // "GlobalSearchWorkOrder.DateSearchField_System_Open_Date", a different name from the
            // Open_Date column.
            string x = "DateSearchField_System_Open_Date";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>DateSearchField_System_Close_Date</para>
        /// </summary>
        public string FnDateSearchFieldSystemCloseDate(bool includeTableName = false) {
            string x = "DateSearchField_System_Close_Date";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>DateSearchField_Due_Date</para>
        /// </summary>
        public string FnDateSearchFieldDueDate(bool includeTableName = false) {
            // FnDateSearchFieldDueDate(true) returns
            // "GlobalSearchWorkOrder.DateSearchField_Due_Date".
            string x = "DateSearchField_Due_Date";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Portal_Request</para>
        /// </summary>
        public string FnSecondarySearchFieldPortalRequest(bool includeTableName = false) {
            // With includeTableName false the method returns the literal unchanged:
            // "SecondarySearchField_Portal_Request".
            string x = "SecondarySearchField_Portal_Request";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_1</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc1(bool includeTableName = false) {
            // The ten Misc methods differ only in the trailing number of the literal, from "_1" to
            // "_10". A copied method whose digit is not updated still compiles and returns another
            // existing column's name.
            string x = "SecondarySearchField_Order_Trouble_Misc_1";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_2</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc2(bool includeTableName = false) {
            string x = "SecondarySearchField_Order_Trouble_Misc_2";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_3</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc3(bool includeTableName = false) {
            string x = "SecondarySearchField_Order_Trouble_Misc_3";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_4</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc4(bool includeTableName = false) {
            string x = "SecondarySearchField_Order_Trouble_Misc_4";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_5</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc5(bool includeTableName = false) {
            string x = "SecondarySearchField_Order_Trouble_Misc_5";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_6</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc6(bool includeTableName = false) {
            string x = "SecondarySearchField_Order_Trouble_Misc_6";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_7</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc7(bool includeTableName = false) {
            string x = "SecondarySearchField_Order_Trouble_Misc_7";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_8</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc8(bool includeTableName = false) {
            string x = "SecondarySearchField_Order_Trouble_Misc_8";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_9</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc9(bool includeTableName = false) {
            string x = "SecondarySearchField_Order_Trouble_Misc_9";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_10</para>
        /// </summary>
        public string FnSecondarySearchFieldOrderTroubleMisc10(bool includeTableName = false) {
            // The two-digit suffix follows the same pattern, so
            // FnSecondarySearchFieldOrderTroubleMisc10(true) returns
            // "GlobalSearchWorkOrder.SecondarySearchField_Order_Trouble_Misc_10".
            string x = "SecondarySearchField_Order_Trouble_Misc_10";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Site</para>
        /// </summary>
        public string FnSecondarySearchFieldSite(bool includeTableName = false) {
            // When includeTableName is true, the qualified result is built fresh by concatenation
            // on every call. Nothing is cached between calls.
            string x = "SecondarySearchField_Site";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_WorkFlow_Name</para>
        /// </summary>
        public string FnSecondarySearchFieldWorkFlowName(bool includeTableName = false) {
            string x = "SecondarySearchField_WorkFlow_Name";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Created_By_User</para>
        /// </summary>
        public string FnSecondarySearchFieldCreatedByUser(bool includeTableName = false) {
            // This literal ends in "_Created_By_User" with no GUID suffix, so it names a different
            // column from the one FnCreatedByUserGUID returns.
            string x = "SecondarySearchField_Created_By_User";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Building_Name</para>
        /// </summary>
        public string FnSecondarySearchFieldBuildingName(bool includeTableName = false) {
            string x = "SecondarySearchField_Building_Name";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Switch_Name</para>
        /// </summary>
        public string FnSecondarySearchFieldSwitchName(bool includeTableName = false) {
            string x = "SecondarySearchField_Switch_Name";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Organization_Name</para>
        /// </summary>
        public string FnSecondarySearchFieldOrganizationName(bool includeTableName = false) {
            // FnSecondarySearchFieldOrganizationName(true) yields
            // "GlobalSearchWorkOrder.SecondarySearchField_Organization_Name", which is separate
            // from the id column returned by FnOrganizationGUID.
            string x = "SecondarySearchField_Organization_Name";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Last_Name</para>
        /// </summary>
        public string FnSecondarySearchFieldLastName(bool includeTableName = false) {
            // Last and first names are separate columns. FnSecondarySearchFieldLastName() returns
            // "SecondarySearchField_Last_Name", and the next method returns the "_First_Name"
            // literal.
            string x = "SecondarySearchField_Last_Name";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_First_Name</para>
        /// </summary>
        public string FnSecondarySearchFieldFirstName(bool includeTableName = false) {
            string x = "SecondarySearchField_First_Name";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Account_Number</para>
        /// </summary>
        public string FnSecondarySearchFieldAccountNumber(bool includeTableName = false) {
            // The same pattern applies: bare "SecondarySearchField_Account_Number", or that name
            // after "GlobalSearchWorkOrder." when qualified.
            string x = "SecondarySearchField_Account_Number";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Work_Order_Category</para>
        /// </summary>
        public string FnSecondarySearchFieldWorkOrderCategory(bool includeTableName = false) {
            string x = "SecondarySearchField_Work_Order_Category";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_Telephone_Control_Officer_Group</para>
        /// </summary>
        public string FnSecondarySearchFieldTelephoneControlOfficerGroup(bool includeTableName = false) {
            // The longest literal is handled like the rest; qualified, it becomes
            // "GlobalSearchWorkOrder.SecondarySearchField_Telephone_Control_Officer_Group".
            string x = "SecondarySearchField_Telephone_Control_Officer_Group";
            if (includeTableName) {
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }

        /// <summary>
        /// <para>SecondarySearchField_WorkOrderNotes</para>
        /// </summary>
        public string FnSecondarySearchFieldWorkOrderNotes(bool includeTableName = false) {
            // Here "WorkOrderNotes" is one word without underscores, unlike most neighbouring
            // literals, and it is returned exactly as written.
            string x = "SecondarySearchField_WorkOrderNotes";
            if (includeTableName) {
                // The same "GlobalSearchWorkOrder" literal appears in every method. It must stay
                // equal to what TableOrViewName() returns for the qualified names to refer to that
                // view.
                x = "GlobalSearchWorkOrder" + "." + x;
            }

            return x;
        }


    }
}
