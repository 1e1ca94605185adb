namespace Unique.DTO.View.GlobalSearchWorkOrder {
    /// <summary>
    /// <para>GlobalSearchWorkOrder</para>
    /// </summary>
    public class SchemaDef {

        /// <summary>
        /// <para>GlobalSearchWorkOrder</para>
        /// </summary>
        public const string TableOrViewName = "GlobalSearchWorkOrder";

        /// <summary>
        /// <para>GUID</para>
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// <para>SolrCategory</para>
        /// </summary>
        public const string FdSolrCategory = "SolrCategory";

        /// <summary>
        /// <para>SiteGUID</para>
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";

        /// <summary>
        /// <para>WorkFlowGUID</para>
        /// </summary>
        public const string FdWorkFlowGUID = "WorkFlowGUID";

        /// <summary>
        /// <para>Created_By_User_GUID</para>
        /// </summary>
        public const string FdCreatedByUserGUID = "Created_By_User_GUID";

        /// <summary>
        /// <para>BuildingGUID</para>
        /// </summary>
        public const string FdBuildingGUID = "BuildingGUID";

        /// <summary>
        /// <para>SwitchGUID</para>
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";

        /// <summary>
        /// <para>OrganizationGUID</para>
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";

        /// <summary>
        /// <para>SubscriberGUID</para>
        /// </summary>
        public const string FdSubscriberGUID = "SubscriberGUID";

        /// <summary>
        /// <para>AccountGUID</para>
        /// </summary>
        public const string FdAccountGUID = "AccountGUID";

        /// <summary>
        /// <para>WorkOrderCategoryGUID</para>
        /// </summary>
        public const string FdWorkOrderCategoryGUID = "WorkOrderCategoryGUID";

        /// <summary>
        /// <para>TCOGuid</para>
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";

        /// <summary>
        /// <para>PrimarySearchField_Order_Number</para>
        /// </summary>
        public const string FdPrimarySearchFieldOrderNumber = "PrimarySearchField_Order_Number";

        /// <summary>
        /// <para>SecondarySearchField_Description</para>
        /// </summary>
        public const string FdSecondarySearchFieldDescription = "SecondarySearchField_Description";

        /// <summary>
        /// <para>SecondarySearchField_Current_Status</para>
        /// </summary>
        public const string FdSecondarySearchFieldCurrentStatus = "SecondarySearchField_Current_Status";

        /// <summary>
        /// <para>SecondarySearchField_Alternate_Order_Number</para>
        /// </summary>
        public const string FdSecondarySearchFieldAlternateOrderNumber = "SecondarySearchField_Alternate_Order_Number";

        /// <summary>
        /// <para>SecondarySearchField_Contact_Name</para>
        /// </summary>
        public const string FdSecondarySearchFieldContactName = "SecondarySearchField_Contact_Name";

        /// <summary>
        /// <para>SecondarySearchField_Contact_Phone</para>
        /// </summary>
        public const string FdSecondarySearchFieldContactPhone = "SecondarySearchField_Contact_Phone";

        /// <summary>
        /// <para>DateSearchField_Open_Date</para>
        /// </summary>
        public const string FdDateSearchFieldOpenDate = "DateSearchField_Open_Date";

        /// <summary>
        /// <para>DateSearchField_Close_Date</para>
        /// </summary>
        public const string FdDateSearchFieldCloseDate = "DateSearchField_Close_Date";

        /// <summary>
        /// <para>DateSearchField_System_Open_Date</para>
        /// </summary>
        public const string FdDateSearchFieldSystemOpenDate = "DateSearchField_System_Open_Date";

        /// <summary>
        /// <para>DateSearchField_System_Close_Date</para>
        /// </summary>
        public const string FdDateSearchFieldSystemCloseDate = "DateSearchField_System_Close_Date";

        /// <summary>
        /// <para>DateSearchField_Due_Date</para>
        /// </summary>
        public const string FdDateSearchFieldDueDate = "DateSearchField_Due_Date";

        /// <summary>
        /// <para>SecondarySearchField_Portal_Request</para>
        /// </summary>
        public const string FdSecondarySearchFieldPortalRequest = "SecondarySearchField_Portal_Request";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_1</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc1 = "SecondarySearchField_Order_Trouble_Misc_1";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_2</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc2 = "SecondarySearchField_Order_Trouble_Misc_2";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_3</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc3 = "SecondarySearchField_Order_Trouble_Misc_3";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_4</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc4 = "SecondarySearchField_Order_Trouble_Misc_4";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_5</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc5 = "SecondarySearchField_Order_Trouble_Misc_5";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_6</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc6 = "SecondarySearchField_Order_Trouble_Misc_6";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_7</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc7 = "SecondarySearchField_Order_Trouble_Misc_7";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_8</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc8 = "SecondarySearchField_Order_Trouble_Misc_8";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_9</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc9 = "SecondarySearchField_Order_Trouble_Misc_9";

        /// <summary>
        /// <para>SecondarySearchField_Order_Trouble_Misc_10</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrderTroubleMisc10 = "SecondarySearchField_Order_Trouble_Misc_10";

        /// <summary>
        /// <para>SecondarySearchField_Site</para>
        /// </summary>
        public const string FdSecondarySearchFieldSite = "SecondarySearchField_Site";

        /// <summary>
        /// <para>SecondarySearchField_WorkFlow_Name</para>
        /// </summary>
        public const string FdSecondarySearchFieldWorkFlowName = "SecondarySearchField_WorkFlow_Name";

        /// <summary>
        /// <para>SecondarySearchField_Created_By_User</para>
        /// </summary>
        public const string FdSecondarySearchFieldCreatedByUser = "SecondarySearchField_Created_By_User";

        /// <summary>
        /// <para>SecondarySearchField_Building_Name</para>
        /// </summary>
        public const string FdSecondarySearchFieldBuildingName = "SecondarySearchField_Building_Name";

        /// <summary>
        /// <para>SecondarySearchField_Switch_Name</para>
        /// </summary>
        public const string FdSecondarySearchFieldSwitchName = "SecondarySearchField_Switch_Name";

        /// <summary>
        /// <para>SecondarySearchField_Organization_Name</para>
        /// </summary>
        public const string FdSecondarySearchFieldOrganizationName = "SecondarySearchField_Organization_Name";

        /// <summary>
        /// <para>SecondarySearchField_Last_Name</para>
        /// </summary>
        public const string FdSecondarySearchFieldLastName = "SecondarySearchField_Last_Name";

        /// <summary>
        /// <para>SecondarySearchField_First_Name</para>
        /// </summary>
        public const string FdSecondarySearchFieldFirstName = "SecondarySearchField_First_Name";

        /// <summary>
        /// <para>SecondarySearchField_Account_Number</para>
        /// </summary>
        public const string FdSecondarySearchFieldAccountNumber = "SecondarySearchField_Account_Number";

        /// <summary>
        /// <para>SecondarySearchField_Work_Order_Category</para>
        /// </summary>
        public const string FdSecondarySearchFieldWorkOrderCategory = "SecondarySearchField_Work_Order_Category";

        /// <summary>
        /// <para>SecondarySearchField_Telephone_Control_Officer_Group</para>
        /// </summary>
        public const string FdSecondarySearchFieldTelephoneControlOfficerGroup = "SecondarySearchField_Telephone_Control_Officer_Group";

        /// <summary>
        /// <para>SecondarySearchField_WorkOrderNotes</para>
        /// </summary>
        public const string FdSecondarySearchFieldWorkOrderNotes = "SecondarySearchField_WorkOrderNotes";

    }
}
