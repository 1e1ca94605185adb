/*
 * Each work order, work package and work project record shape gets a static class that holds a
 * name string in TableName, the ordered column names in Fields, and a nested Field class with one
 * string constant per column. No methods run here. The only executed code is each class's static
 * initializer, which builds its Fields array the first time the class is touched. Every Field
 * constant equals its own identifier, and each Fields array repeats those strings in the same
 * order, so the two must be kept in step by hand. Warning 1591, for missing XML documentation, is
 * turned off for the namespace block and restored after it.
 */
using Unique.Utilities;
using Unique.UtilityBase;
using Unique.Lib.Model;
#pragma warning disable 1591
namespace Unique.Lib.Model.Constant
{
/// <summary>
/// Shape with sixty columns: thirty named ones, then Order_Trouble_Misc_1 through
/// Order_Trouble_Misc_30. Its Field constants are reached as WorkOrderMainWorkCenter.Field.X. That
/// qualified form is what keeps them apart from the same names in the other classes here, such as
/// GUID or Current_Status.
/// </summary>
public static class WorkOrderMainWorkCenter
{
    /// <summary>
    /// Here the string matches the class name exactly. Several later classes use a plural or
    /// differently spelled TableName, so code cannot derive one from the other.
    /// </summary>
    public const string TableName = "WorkOrderMainWorkCenter";
    /// <summary>
    /// readonly stops the reference from being replaced, not its elements from being written. The
    /// array is one shared instance per process, so any element write is seen by every later
    /// reader. Entry order matches the Field constants below: index 0 is SentToWorkCenterUserGUID
    /// and index 59 is Order_Trouble_Misc_30.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "SentToWorkCenterUserGUID"
        ,"Work_Center_Status"
        ,"GUID"
        ,"Order_Number"
        ,"Alternate_Order_Number"
        ,"Open_Date"
        ,"Due_Date"
        ,"Close_Date"
        ,"Total_Hours_Open"
        ,"Total_Hours_Past_Due"
        ,"WorkFlowGUID"
        ,"Work_Order_Category"
        ,"Work_Center_Name"
        ,"Created_by_User_GUID"
        ,"Current_Status"
        ,"SiteGUID"
        ,"SwitchGUID"
        ,"BuildingGUID"
        ,"OrganizationGUID"
        ,"SubscriberGUID"
        ,"AccountGUID"
        ,"Contact_Name"
        ,"Contact_Phone"
        ,"SentToUserGUID"
        ,"WorkCenterGUID"
        ,"IsTroubleTicket"
        ,"Resource_Mgr"
        ,"Assigned_User"
        ,"Description"
        ,"Portal_Request"
        ,"Order_Trouble_Misc_1"
        ,"Order_Trouble_Misc_2"
        ,"Order_Trouble_Misc_3"
        ,"Order_Trouble_Misc_4"
        ,"Order_Trouble_Misc_5"
        ,"Order_Trouble_Misc_6"
        ,"Order_Trouble_Misc_7"
        ,"Order_Trouble_Misc_8"
        ,"Order_Trouble_Misc_9"
        ,"Order_Trouble_Misc_10"
        ,"Order_Trouble_Misc_11"
        ,"Order_Trouble_Misc_12"
        ,"Order_Trouble_Misc_13"
        ,"Order_Trouble_Misc_14"
        ,"Order_Trouble_Misc_15"
        ,"Order_Trouble_Misc_16"
        ,"Order_Trouble_Misc_17"
        ,"Order_Trouble_Misc_18"
        ,"Order_Trouble_Misc_19"
        ,"Order_Trouble_Misc_20"
        ,"Order_Trouble_Misc_21"
        ,"Order_Trouble_Misc_22"
        ,"Order_Trouble_Misc_23"
        ,"Order_Trouble_Misc_24"
        ,"Order_Trouble_Misc_25"
        ,"Order_Trouble_Misc_26"
        ,"Order_Trouble_Misc_27"
        ,"Order_Trouble_Misc_28"
        ,"Order_Trouble_Misc_29"
        ,"Order_Trouble_Misc_30"
        };
/// <summary>
/// These are const, so the compiler copies each value into any assembly that uses it. Changing a
/// value here reaches another assembly only after that assembly is rebuilt. Nothing links these
/// constants to the Fields array above, so adding or renaming a column means editing both places.
/// </summary>
public static class Field
    {
        /// <summary>
        /// Each value equals its identifier, so nameof(Field.SentToWorkCenterUserGUID) and
        /// Field.SentToWorkCenterUserGUID give the same string.
        /// </summary>
        public const string SentToWorkCenterUserGUID = "SentToWorkCenterUserGUID";
        public const string Work_Center_Status = "Work_Center_Status";
        public const string GUID = "GUID";
        public const string Order_Number = "Order_Number";
        public const string Alternate_Order_Number = "Alternate_Order_Number";
        public const string Open_Date = "Open_Date";
        public const string Due_Date = "Due_Date";
        public const string Close_Date = "Close_Date";
        public const string Total_Hours_Open = "Total_Hours_Open";
        public const string Total_Hours_Past_Due = "Total_Hours_Past_Due";
        public const string WorkFlowGUID = "WorkFlowGUID";
        public const string Work_Order_Category = "Work_Order_Category";
        public const string Work_Center_Name = "Work_Center_Name";
        /// <summary>
        /// Spelled with a lowercase "by", unlike WorkOrderStatic's Created_By_User_GUID and
        /// WorkProject's CreatedByUserGUID. Case-sensitive comparisons treat these as three
        /// different names.
        /// </summary>
        public const string Created_by_User_GUID = "Created_by_User_GUID";
        public const string Current_Status = "Current_Status";
        public const string SiteGUID = "SiteGUID";
        public const string SwitchGUID = "SwitchGUID";
        public const string BuildingGUID = "BuildingGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string AccountGUID = "AccountGUID";
        public const string Contact_Name = "Contact_Name";
        public const string Contact_Phone = "Contact_Phone";
        public const string SentToUserGUID = "SentToUserGUID";
        public const string WorkCenterGUID = "WorkCenterGUID";
        /// <summary>
        /// Written without underscores here and in WorkOrderNoteList. WorkPackageList and
        /// WorkPackageSelectionList use Is_Trouble_Ticket, so the same idea goes by two different
        /// strings.
        /// </summary>
        public const string IsTroubleTicket = "IsTroubleTicket";
        public const string Resource_Mgr = "Resource_Mgr";
        public const string Assigned_User = "Assigned_User";
        public const string Description = "Description";
        public const string Portal_Request = "Portal_Request";
        /// <summary>
        /// The numbering starts at 1, with no zero column. A name built as "Order_Trouble_Misc_" +
        /// i matches these constants only for i from 1 to 30 inclusive: i = 1 gives this one, i =
        /// 30 gives the last.
        /// </summary>
        public const string Order_Trouble_Misc_1 = "Order_Trouble_Misc_1";
        public const string Order_Trouble_Misc_2 = "Order_Trouble_Misc_2";
        public const string Order_Trouble_Misc_3 = "Order_Trouble_Misc_3";
        public const string Order_Trouble_Misc_4 = "Order_Trouble_Misc_4";
        public const string Order_Trouble_Misc_5 = "Order_Trouble_Misc_5";
        public const string Order_Trouble_Misc_6 = "Order_Trouble_Misc_6";
        public const string Order_Trouble_Misc_7 = "Order_Trouble_Misc_7";
        public const string Order_Trouble_Misc_8 = "Order_Trouble_Misc_8";
        public const string Order_Trouble_Misc_9 = "Order_Trouble_Misc_9";
        public const string Order_Trouble_Misc_10 = "Order_Trouble_Misc_10";
        public const string Order_Trouble_Misc_11 = "Order_Trouble_Misc_11";
        public const string Order_Trouble_Misc_12 = "Order_Trouble_Misc_12";
        public const string Order_Trouble_Misc_13 = "Order_Trouble_Misc_13";
        public const string Order_Trouble_Misc_14 = "Order_Trouble_Misc_14";
        public const string Order_Trouble_Misc_15 = "Order_Trouble_Misc_15";
        public const string Order_Trouble_Misc_16 = "Order_Trouble_Misc_16";
        public const string Order_Trouble_Misc_17 = "Order_Trouble_Misc_17";
        public const string Order_Trouble_Misc_18 = "Order_Trouble_Misc_18";
        public const string Order_Trouble_Misc_19 = "Order_Trouble_Misc_19";
        public const string Order_Trouble_Misc_20 = "Order_Trouble_Misc_20";
        public const string Order_Trouble_Misc_21 = "Order_Trouble_Misc_21";
        public const string Order_Trouble_Misc_22 = "Order_Trouble_Misc_22";
        public const string Order_Trouble_Misc_23 = "Order_Trouble_Misc_23";
        public const string Order_Trouble_Misc_24 = "Order_Trouble_Misc_24";
        public const string Order_Trouble_Misc_25 = "Order_Trouble_Misc_25";
        public const string Order_Trouble_Misc_26 = "Order_Trouble_Misc_26";
        public const string Order_Trouble_Misc_27 = "Order_Trouble_Misc_27";
        public const string Order_Trouble_Misc_28 = "Order_Trouble_Misc_28";
        public const string Order_Trouble_Misc_29 = "Order_Trouble_Misc_29";
        /// <summary>
        /// Last of the sixty entries, at Fields index 59. A new column added after it must also be
        /// appended to the Fields array to keep the two orders aligned.
        /// </summary>
        public const string Order_Trouble_Misc_30 = "Order_Trouble_Misc_30";
    }
}

/// <summary>
/// Fourteen columns. Note columns (author, text, subject, category, date and time) sit beside order
/// columns (number, dates, status, trouble-ticket flag). Both SiteGUID and a plain Site column
/// appear.
/// </summary>
public static class WorkOrderNoteList
{
    /// <summary>
    /// Same as the class name, so no singular or plural difference arises for this shape.
    /// </summary>
    public const string TableName = "WorkOrderNoteList";
    /// <summary>
    /// Fourteen entries in Field order: GUID at index 0, Site at index 13.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"Note_Date_and_Time"
        ,"Author"
        ,"Note_Text"
        ,"Note_Subject"
        ,"Note_Category"
        ,"Order_Number"
        ,"Open_Date"
        ,"Due_Date"
        ,"Close_Date"
        ,"Current_Status"
        ,"IsTroubleTicket"
        ,"SiteGUID"
        ,"Site"
        };
/// <summary>
/// Nested per class like every Field here. WorkOrderNoteList.Field.GUID and
/// WorkOrderMainWorkCenter.Field.GUID are separate constants that happen to hold the same string.
/// </summary>
public static class Field
    {
        public const string GUID = "GUID";
        public const string Note_Date_and_Time = "Note_Date_and_Time";
        public const string Author = "Author";
        public const string Note_Text = "Note_Text";
        public const string Note_Subject = "Note_Subject";
        public const string Note_Category = "Note_Category";
        public const string Order_Number = "Order_Number";
        public const string Open_Date = "Open_Date";
        public const string Due_Date = "Due_Date";
        public const string Close_Date = "Close_Date";
        public const string Current_Status = "Current_Status";
        /// <summary>
        /// Matches the spelling used in WorkOrderMainWorkCenter, not the underscored
        /// Is_Trouble_Ticket of the package lists.
        /// </summary>
        public const string IsTroubleTicket = "IsTroubleTicket";
        public const string SiteGUID = "SiteGUID";
        /// <summary>
        /// Sits next to SiteGUID as a second, separate column. The two are distinct strings in
        /// Fields.
        /// </summary>
        public const string Site = "Site";
    }
}

/// <summary>
/// Only two columns, and unlike most shapes here, none of them is named GUID. Each row is described
/// entirely by the pair of GUID columns below.
/// </summary>
public static class WorkOrderOrgAssoc
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkOrderOrgAssoc";
    /// <summary>
    /// Two entries: WorkOrderGUID at index 0, OrgGUID at index 1.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "WorkOrderGUID"
        ,"OrgGUID"
        };
public static class Field
    {
        /// <summary>
        /// Named WorkOrderGUID, whereas WorkOrderRelatedRecord and WorkOrderWorkCenterAssoc call
        /// their order reference column OrderGUID. Code shared across these shapes has to use each
        /// class's own constant.
        /// </summary>
        public const string WorkOrderGUID = "WorkOrderGUID";
        public const string OrgGUID = "OrgGUID";
    }
}

/// <summary>
/// Three columns keyed by RelatedRecordGUID. It has no column named GUID of its own.
/// </summary>
public static class WorkOrderRelatedModelState
{
    /// <summary>
    /// Plural, unlike the singular class name. Anything that assumes TableName equals the class
    /// name would look for "WorkOrderRelatedModelState" and miss this one.
    /// </summary>
    public const string TableName = "WorkOrderRelatedModelStates";
    /// <summary>
    /// Three entries in the same order as the constants below.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "RelatedRecordGUID"
        ,"ModelStateHash"
        ,"ModelStateSize"
        };
public static class Field
    {
        /// <summary>
        /// The only reference column in this shape. It is the one name here that ties a row to
        /// another record.
        /// </summary>
        public const string RelatedRecordGUID = "RelatedRecordGUID";
        public const string ModelStateHash = "ModelStateHash";
        public const string ModelStateSize = "ModelStateSize";
    }
}

/// <summary>
/// Nine columns. They pair an order (OrderGUID) with a record (RecordGUID) and carry an activity
/// date and a component type.
/// </summary>
public static class WorkOrderRelatedRecord
{
    /// <summary>
    /// Plural, whereas the class name is singular, as with WorkOrderRelatedModelState.
    /// </summary>
    public const string TableName = "WorkOrderRelatedRecords";
    /// <summary>
    /// Nine entries: GUID at index 0, Component_Number_or_Name at index 8.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"OrderGUID"
        ,"RecordGUID"
        ,"ActionKeyGUID"
        ,"ActivityDate"
        ,"ComponentType"
        ,"BilledAssignmentGUID"
        ,"AltGUID"
        ,"Component_Number_or_Name"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string OrderGUID = "OrderGUID";
        public const string RecordGUID = "RecordGUID";
        public const string ActionKeyGUID = "ActionKeyGUID";
        public const string ActivityDate = "ActivityDate";
        public const string ComponentType = "ComponentType";
        public const string BilledAssignmentGUID = "BilledAssignmentGUID";
        public const string AltGUID = "AltGUID";
        /// <summary>
        /// The same string also appears in WorkProjectApprovalList, WorkProjectFullApprovalList and
        /// WorkProjectFullApprovalStatusComponent. A rename here leaves those copies unchanged.
        /// </summary>
        public const string Component_Number_or_Name = "Component_Number_or_Name";
    }
}

/// <summary>
/// Eleven columns covering an order's number, site, creator, dates, status and time frame.
/// </summary>
public static class WorkOrderStatic
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkOrderStatic";
    /// <summary>
    /// Eleven entries in Field order, from GUID at index 0 to Hold_Date at index 10.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"SiteGUID"
        ,"Order_Number"
        ,"Created_By_User_GUID"
        ,"Open_Date"
        ,"Close_Date"
        ,"Current_Status"
        ,"Current_Time_Frame"
        ,"UserGUID"
        ,"Last_Activity_Date"
        ,"Hold_Date"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string SiteGUID = "SiteGUID";
        public const string Order_Number = "Order_Number";
        /// <summary>
        /// Capital "By" here. WorkOrderMainWorkCenter uses Created_by_User_GUID, and string
        /// comparison with ordinal rules treats the two as unequal.
        /// </summary>
        public const string Created_By_User_GUID = "Created_By_User_GUID";
        public const string Open_Date = "Open_Date";
        public const string Close_Date = "Close_Date";
        public const string Current_Status = "Current_Status";
        /// <summary>
        /// Compare Time_Frame and PositionInTimeFrame in WorkOrderWorkCenterAssoc. They are
        /// separate column names, not the same string.
        /// </summary>
        public const string Current_Time_Frame = "Current_Time_Frame";
        public const string UserGUID = "UserGUID";
        public const string Last_Activity_Date = "Last_Activity_Date";
        public const string Hold_Date = "Hold_Date";
    }
}

/// <summary>
/// Eleven columns. Each row joins an order (OrderGUID) to a work center (WorkCenterGUID) and
/// carries a time frame, a position within it, and status and routing details.
/// </summary>
public static class WorkOrderWorkCenterAssoc
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkOrderWorkCenterAssoc";
    /// <summary>
    /// Eleven entries, GUID first and IsRequiredInWorkFlow last, in the same order as the constants
    /// below.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"OrderGUID"
        ,"Time_Frame"
        ,"WorkCenterGUID"
        ,"Current_Status"
        ,"Notes"
        ,"PositionInTimeFrame"
        ,"SentToUserGUID"
        ,"Optional_Stop"
        ,"AttnMsg"
        ,"IsRequiredInWorkFlow"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string OrderGUID = "OrderGUID";
        public const string Time_Frame = "Time_Frame";
        public const string WorkCenterGUID = "WorkCenterGUID";
        public const string Current_Status = "Current_Status";
        public const string Notes = "Notes";
        /// <summary>
        /// Written without underscores, while its neighbour Time_Frame uses them. The naming style
        /// is mixed even within one shape.
        /// </summary>
        public const string PositionInTimeFrame = "PositionInTimeFrame";
        public const string SentToUserGUID = "SentToUserGUID";
        public const string Optional_Stop = "Optional_Stop";
        public const string AttnMsg = "AttnMsg";
        public const string IsRequiredInWorkFlow = "IsRequiredInWorkFlow";
    }
}

/// <summary>
/// Eighteen columns. The first eleven, GUID through GeneralTaskGUID, appear in the same order at
/// the start of WorkPackageList and WorkPackageSelectionList. After that the shapes differ.
/// </summary>
public static class WorkPackage
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkPackage";
    /// <summary>
    /// Eighteen entries. The shared eleven sit at indexes 0 to 10, and CiscoPhoneGUID is last at
    /// index 17.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"ProjectGUID"
        ,"OrderGUID"
        ,"PackageGUID"
        ,"SetMainGUID"
        ,"CircuitGUID"
        ,"SubscriberGUID"
        ,"AccountGUID"
        ,"AuthCodeGUID"
        ,"CellPhoneGUID"
        ,"GeneralTaskGUID"
        ,"Cancel_Date"
        ,"Completion_Date"
        ,"SwitchGUID"
        ,"BuildingGUID"
        ,"Request_Notes"
        ,"AS5300PhoneGUID"
        ,"CiscoPhoneGUID"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string ProjectGUID = "ProjectGUID";
        public const string OrderGUID = "OrderGUID";
        public const string PackageGUID = "PackageGUID";
        public const string SetMainGUID = "SetMainGUID";
        public const string CircuitGUID = "CircuitGUID";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string AccountGUID = "AccountGUID";
        public const string AuthCodeGUID = "AuthCodeGUID";
        public const string CellPhoneGUID = "CellPhoneGUID";
        public const string GeneralTaskGUID = "GeneralTaskGUID";
        /// <summary>
        /// Named Cancel_Date here but Cancel_Package_Date in the list shapes. Mapping between them
        /// needs both constants.
        /// </summary>
        public const string Cancel_Date = "Cancel_Date";
        public const string Completion_Date = "Completion_Date";
        public const string SwitchGUID = "SwitchGUID";
        public const string BuildingGUID = "BuildingGUID";
        public const string Request_Notes = "Request_Notes";
        /// <summary>
        /// This and the next phone GUID column close the Fields list in WorkPackage,
        /// WorkPackageList and WorkPackageSelectionList alike.
        /// </summary>
        public const string AS5300PhoneGUID = "AS5300PhoneGUID";
        public const string CiscoPhoneGUID = "CiscoPhoneGUID";
    }
}

/// <summary>
/// Two columns, GUID and Request_Notes, and both names also appear in WorkPackage.
/// </summary>
public static class WorkPackageDescriptionField
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkPackageDescriptionField";
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"Request_Notes"
        };
public static class Field
    {
        /// <summary>
        /// Each nested Field constant carries its own copy of the value, so
        /// WorkPackageDescriptionField.Field.GUID is independent of WorkPackage.Field.GUID.
        /// </summary>
        public const string GUID = "GUID";
        public const string Request_Notes = "Request_Notes";
    }
}

/// <summary>
/// Eleven columns. Each row has its own GUID and a WorkOrderPackageGUID reference, plus display,
/// field and custom names, value columns and a data type.
/// </summary>
public static class WorkPackageField
{
    /// <summary>
    /// Plural "WorkPackageFields", unlike the singular class name.
    /// </summary>
    public const string TableName = "WorkPackageFields";
    /// <summary>
    /// Eleven entries, GUID at index 0 and WorkFlowCustomFieldGUID at index 10.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"WorkOrderPackageGUID"
        ,"Display_Name"
        ,"Field_Name"
        ,"Custom_Field_Name"
        ,"Value"
        ,"ExtendedValue"
        ,"EncryptedData"
        ,"RelatedGUID"
        ,"DataType"
        ,"WorkFlowCustomFieldGUID"
        };
/// <summary>
/// The nesting gives paths such as WorkPackageField.Field.Value. The outer name already contains
/// "Field", so this nesting is easy to misread.
/// </summary>
public static class Field
    {
        public const string GUID = "GUID";
        /// <summary>
        /// The only column in this shape that ties a row to a package. Note the WorkOrder prefix,
        /// which the other shapes' PackageGUID lacks.
        /// </summary>
        public const string WorkOrderPackageGUID = "WorkOrderPackageGUID";
        public const string Display_Name = "Display_Name";
        public const string Field_Name = "Field_Name";
        public const string Custom_Field_Name = "Custom_Field_Name";
        /// <summary>
        /// Value and ExtendedValue are two separate columns. Code that reads one gets nothing from
        /// the other.
        /// </summary>
        public const string Value = "Value";
        public const string ExtendedValue = "ExtendedValue";
        public const string EncryptedData = "EncryptedData";
        public const string RelatedGUID = "RelatedGUID";
        public const string DataType = "DataType";
        public const string WorkFlowCustomFieldGUID = "WorkFlowCustomFieldGUID";
    }
}

/// <summary>
/// Twenty-seven columns. WorkPackageSelectionList repeats all of them in the same order and adds
/// one more.
/// </summary>
public static class WorkPackageList
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkPackageList";
    /// <summary>
    /// Twenty-seven entries, from GUID at index 0 to CiscoPhoneGUID at index 26.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"ProjectGUID"
        ,"OrderGUID"
        ,"PackageGUID"
        ,"SetMainGUID"
        ,"CircuitGUID"
        ,"SubscriberGUID"
        ,"AccountGUID"
        ,"AuthCodeGUID"
        ,"CellPhoneGUID"
        ,"GeneralTaskGUID"
        ,"Order_Number"
        ,"Is_Trouble_Ticket"
        ,"Package_Name"
        ,"Package_Type"
        ,"Package_Action"
        ,"Resource_Approval_Status"
        ,"Resource_Notes"
        ,"Request_Notes"
        ,"Order_Status"
        ,"Description"
        ,"Total_One_Time_Cost"
        ,"Total_Recurring_Cost"
        ,"Cancel_Package_Date"
        ,"Work_Order_Description"
        ,"AS5300PhoneGUID"
        ,"CiscoPhoneGUID"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string ProjectGUID = "ProjectGUID";
        public const string OrderGUID = "OrderGUID";
        public const string PackageGUID = "PackageGUID";
        public const string SetMainGUID = "SetMainGUID";
        public const string CircuitGUID = "CircuitGUID";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string AccountGUID = "AccountGUID";
        public const string AuthCodeGUID = "AuthCodeGUID";
        public const string CellPhoneGUID = "CellPhoneGUID";
        public const string GeneralTaskGUID = "GeneralTaskGUID";
        public const string Order_Number = "Order_Number";
        /// <summary>
        /// Underscored form, unlike IsTroubleTicket in the work order shapes.
        /// </summary>
        public const string Is_Trouble_Ticket = "Is_Trouble_Ticket";
        public const string Package_Name = "Package_Name";
        public const string Package_Type = "Package_Type";
        public const string Package_Action = "Package_Action";
        public const string Resource_Approval_Status = "Resource_Approval_Status";
        public const string Resource_Notes = "Resource_Notes";
        public const string Request_Notes = "Request_Notes";
        public const string Order_Status = "Order_Status";
        public const string Description = "Description";
        public const string Total_One_Time_Cost = "Total_One_Time_Cost";
        public const string Total_Recurring_Cost = "Total_Recurring_Cost";
        /// <summary>
        /// Cancel_Package_Date here versus Cancel_Date in WorkPackage. They are different strings
        /// for similar-looking columns.
        /// </summary>
        public const string Cancel_Package_Date = "Cancel_Package_Date";
        public const string Work_Order_Description = "Work_Order_Description";
        public const string AS5300PhoneGUID = "AS5300PhoneGUID";
        public const string CiscoPhoneGUID = "CiscoPhoneGUID";
    }
}

/// <summary>
/// Seven columns tying a package (WorkPackageGUID) and a project (WorkOrderProjectGUID) to a
/// ResourceManagerGUID, with review date, approval status and notes.
/// </summary>
public static class WorkPackageRMApprovalDetailLst
{
    /// <summary>
    /// Spelled "List" in full, while the class name ends in "Lst". Searching for one spelling does
    /// not find the other.
    /// </summary>
    public const string TableName = "WorkPackageRMApprovalDetailList";
    /// <summary>
    /// Seven entries. WorkPackageGUID comes first, before GUID at index 1, which is a different
    /// lead column from most shapes here.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "WorkPackageGUID"
        ,"GUID"
        ,"WorkOrderProjectGUID"
        ,"ResourceManagerGUID"
        ,"Review_Date"
        ,"Approval_Status"
        ,"Notes"
        };
public static class Field
    {
        public const string WorkPackageGUID = "WorkPackageGUID";
        public const string GUID = "GUID";
        public const string WorkOrderProjectGUID = "WorkOrderProjectGUID";
        public const string ResourceManagerGUID = "ResourceManagerGUID";
        public const string Review_Date = "Review_Date";
        public const string Approval_Status = "Approval_Status";
        public const string Notes = "Notes";
    }
}

/// <summary>
/// Twenty-eight columns: WorkPackageList's twenty-seven in identical order, plus Selected appended
/// at the end.
/// </summary>
public static class WorkPackageSelectionList
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkPackageSelectionList";
    /// <summary>
    /// Because the first twenty-seven entries line up with WorkPackageList.Fields, index i names
    /// the same column in both arrays for i from 0 to 26. Selected is at index 27 only here.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"ProjectGUID"
        ,"OrderGUID"
        ,"PackageGUID"
        ,"SetMainGUID"
        ,"CircuitGUID"
        ,"SubscriberGUID"
        ,"AccountGUID"
        ,"AuthCodeGUID"
        ,"CellPhoneGUID"
        ,"GeneralTaskGUID"
        ,"Order_Number"
        ,"Is_Trouble_Ticket"
        ,"Package_Name"
        ,"Package_Type"
        ,"Package_Action"
        ,"Resource_Approval_Status"
        ,"Resource_Notes"
        ,"Request_Notes"
        ,"Order_Status"
        ,"Description"
        ,"Total_One_Time_Cost"
        ,"Total_Recurring_Cost"
        ,"Cancel_Package_Date"
        ,"Work_Order_Description"
        ,"AS5300PhoneGUID"
        ,"CiscoPhoneGUID"
        ,"Selected"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string ProjectGUID = "ProjectGUID";
        public const string OrderGUID = "OrderGUID";
        public const string PackageGUID = "PackageGUID";
        public const string SetMainGUID = "SetMainGUID";
        public const string CircuitGUID = "CircuitGUID";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string AccountGUID = "AccountGUID";
        public const string AuthCodeGUID = "AuthCodeGUID";
        public const string CellPhoneGUID = "CellPhoneGUID";
        public const string GeneralTaskGUID = "GeneralTaskGUID";
        public const string Order_Number = "Order_Number";
        public const string Is_Trouble_Ticket = "Is_Trouble_Ticket";
        public const string Package_Name = "Package_Name";
        public const string Package_Type = "Package_Type";
        public const string Package_Action = "Package_Action";
        public const string Resource_Approval_Status = "Resource_Approval_Status";
        public const string Resource_Notes = "Resource_Notes";
        public const string Request_Notes = "Request_Notes";
        public const string Order_Status = "Order_Status";
        public const string Description = "Description";
        public const string Total_One_Time_Cost = "Total_One_Time_Cost";
        public const string Total_Recurring_Cost = "Total_Recurring_Cost";
        public const string Cancel_Package_Date = "Cancel_Package_Date";
        public const string Work_Order_Description = "Work_Order_Description";
        public const string AS5300PhoneGUID = "AS5300PhoneGUID";
        public const string CiscoPhoneGUID = "CiscoPhoneGUID";
        /// <summary>
        /// Present only in this shape. Code built around WorkPackageList.Field has no constant for
        /// it.
        /// </summary>
        public const string Selected = "Selected";
    }
}

/// <summary>
/// Thirty-six columns: twenty-one named ones, then General_Order_Miscellaneous_1 to _10, then
/// General_Order_Date_1 to _5.
/// </summary>
public static class WorkProject
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkProject";
    /// <summary>
    /// Thirty-six entries. The ten miscellaneous names fill indexes 21 to 30 and the five date
    /// names fill indexes 31 to 35.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"General_Order_Number"
        ,"SiteGUID"
        ,"Description"
        ,"CreatedByUserGUID"
        ,"BuildingGUID"
        ,"SwitchGUID"
        ,"OrganizationGUID"
        ,"SubscriberGUID"
        ,"TCOGuid"
        ,"AccountGUID"
        ,"Alternate_Project_Name"
        ,"Contact_Name"
        ,"Contact_Phone"
        ,"Notes"
        ,"Project_Open_Date"
        ,"Project_Close_Date"
        ,"Package_Name"
        ,"Package_Action"
        ,"Package_Type"
        ,"Component_Name"
        ,"General_Order_Miscellaneous_1"
        ,"General_Order_Miscellaneous_2"
        ,"General_Order_Miscellaneous_3"
        ,"General_Order_Miscellaneous_4"
        ,"General_Order_Miscellaneous_5"
        ,"General_Order_Miscellaneous_6"
        ,"General_Order_Miscellaneous_7"
        ,"General_Order_Miscellaneous_8"
        ,"General_Order_Miscellaneous_9"
        ,"General_Order_Miscellaneous_10"
        ,"General_Order_Date_1"
        ,"General_Order_Date_2"
        ,"General_Order_Date_3"
        ,"General_Order_Date_4"
        ,"General_Order_Date_5"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string General_Order_Number = "General_Order_Number";
        public const string SiteGUID = "SiteGUID";
        public const string Description = "Description";
        /// <summary>
        /// Written without underscores. This is the third spelling of a creator column across these
        /// shapes, alongside Created_by_User_GUID and Created_By_User_GUID.
        /// </summary>
        public const string CreatedByUserGUID = "CreatedByUserGUID";
        public const string BuildingGUID = "BuildingGUID";
        public const string SwitchGUID = "SwitchGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string SubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// Ends in "Guid", not "GUID" as every other reference column here does. Case-sensitive
        /// lookups must use this exact casing.
        /// </summary>
        public const string TCOGuid = "TCOGuid";
        public const string AccountGUID = "AccountGUID";
        public const string Alternate_Project_Name = "Alternate_Project_Name";
        public const string Contact_Name = "Contact_Name";
        public const string Contact_Phone = "Contact_Phone";
        public const string Notes = "Notes";
        public const string Project_Open_Date = "Project_Open_Date";
        public const string Project_Close_Date = "Project_Close_Date";
        public const string Package_Name = "Package_Name";
        public const string Package_Action = "Package_Action";
        public const string Package_Type = "Package_Type";
        public const string Component_Name = "Component_Name";
        /// <summary>
        /// Numbered 1 to 10 with no zero. The same ten names recur in WorkProjectFullApprovalStatus
        /// and WorkProjectFullApprovalStatusComponent.
        /// </summary>
        public const string General_Order_Miscellaneous_1 = "General_Order_Miscellaneous_1";
        public const string General_Order_Miscellaneous_2 = "General_Order_Miscellaneous_2";
        public const string General_Order_Miscellaneous_3 = "General_Order_Miscellaneous_3";
        public const string General_Order_Miscellaneous_4 = "General_Order_Miscellaneous_4";
        public const string General_Order_Miscellaneous_5 = "General_Order_Miscellaneous_5";
        public const string General_Order_Miscellaneous_6 = "General_Order_Miscellaneous_6";
        public const string General_Order_Miscellaneous_7 = "General_Order_Miscellaneous_7";
        public const string General_Order_Miscellaneous_8 = "General_Order_Miscellaneous_8";
        public const string General_Order_Miscellaneous_9 = "General_Order_Miscellaneous_9";
        public const string General_Order_Miscellaneous_10 = "General_Order_Miscellaneous_10";
        /// <summary>
        /// Dates are numbered 1 to 5. The same five names are repeated in both full approval status
        /// shapes.
        /// </summary>
        public const string General_Order_Date_1 = "General_Order_Date_1";
        public const string General_Order_Date_2 = "General_Order_Date_2";
        public const string General_Order_Date_3 = "General_Order_Date_3";
        public const string General_Order_Date_4 = "General_Order_Date_4";
        public const string General_Order_Date_5 = "General_Order_Date_5";
    }
}

/// <summary>
/// Six columns pairing ProjectGUID and OrderGUID with order status, number and component details.
/// There is no GUID column of its own.
/// </summary>
public static class WorkProjectApprovalList
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkProjectApprovalList";
    /// <summary>
    /// Six entries in the same order as the constants below.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "ProjectGUID"
        ,"OrderGUID"
        ,"Order_Status"
        ,"Order_Number"
        ,"ComponentType"
        ,"Component_Number_or_Name"
        };
public static class Field
    {
        public const string ProjectGUID = "ProjectGUID";
        public const string OrderGUID = "OrderGUID";
        public const string Order_Status = "Order_Status";
        public const string Order_Number = "Order_Number";
        public const string ComponentType = "ComponentType";
        public const string Component_Number_or_Name = "Component_Number_or_Name";
    }
}

/// <summary>
/// Nineteen columns. Site, organization, building and subscriber appear both as names and as GUIDs,
/// followed by four RM_Tot_ columns.
/// </summary>
public static class WorkProjectFullApprovalList
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkProjectFullApprovalList";
    /// <summary>
    /// Nineteen entries. The four RM_Tot_ names sit at indexes 13 to 16, and Order_Status is last
    /// at index 18.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"Request_Number"
        ,"Site"
        ,"Organization"
        ,"Building"
        ,"Open_Date"
        ,"Close_Date"
        ,"SubscriberGUID"
        ,"Subscriber_Name"
        ,"SiteGUID"
        ,"OrganizationGUID"
        ,"BuildingGUID"
        ,"ResourceManagerGUID"
        ,"RM_Tot_Approved"
        ,"RM_Tot_No_Approval_Needed"
        ,"RM_Tot_Pending"
        ,"RM_Tot_Rejected"
        ,"Component_Number_or_Name"
        ,"Order_Status"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string Request_Number = "Request_Number";
        public const string Site = "Site";
        public const string Organization = "Organization";
        public const string Building = "Building";
        public const string Open_Date = "Open_Date";
        public const string Close_Date = "Close_Date";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string Subscriber_Name = "Subscriber_Name";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string BuildingGUID = "BuildingGUID";
        public const string ResourceManagerGUID = "ResourceManagerGUID";
        /// <summary>
        /// First of four RM_Tot_ columns: Approved, No_Approval_Needed, Pending and Rejected.
        /// </summary>
        public const string RM_Tot_Approved = "RM_Tot_Approved";
        public const string RM_Tot_No_Approval_Needed = "RM_Tot_No_Approval_Needed";
        public const string RM_Tot_Pending = "RM_Tot_Pending";
        public const string RM_Tot_Rejected = "RM_Tot_Rejected";
        public const string Component_Number_or_Name = "Component_Number_or_Name";
        public const string Order_Status = "Order_Status";
    }
}

/// <summary>
/// Thirty-three columns. Seventeen leading names are followed by WorkProject's ten miscellaneous
/// and five date names, then ResourceManagerGUID.
/// </summary>
public static class WorkProjectFullApprovalStatus
{
    /// <summary>
    /// Matches the class name.
    /// </summary>
    public const string TableName = "WorkProjectFullApprovalStatus";
    /// <summary>
    /// ResourceManagerGUID is last, at index 32. WorkProjectFullApprovalStatusComponent places it
    /// at index 4, so index-based access cannot be shared between the two shapes.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"Site"
        ,"General_Order_Number"
        ,"Order_Number"
        ,"OrderGUID"
        ,"Resource_Approval_Status"
        ,"Resource_Notes"
        ,"Package_Name"
        ,"Organization"
        ,"Building"
        ,"Open_Date"
        ,"Close_Date"
        ,"SubscriberGUID"
        ,"Subscriber_Name"
        ,"SiteGUID"
        ,"OrganizationGUID"
        ,"BuildingGUID"
        ,"General_Order_Miscellaneous_1"
        ,"General_Order_Miscellaneous_2"
        ,"General_Order_Miscellaneous_3"
        ,"General_Order_Miscellaneous_4"
        ,"General_Order_Miscellaneous_5"
        ,"General_Order_Miscellaneous_6"
        ,"General_Order_Miscellaneous_7"
        ,"General_Order_Miscellaneous_8"
        ,"General_Order_Miscellaneous_9"
        ,"General_Order_Miscellaneous_10"
        ,"General_Order_Date_1"
        ,"General_Order_Date_2"
        ,"General_Order_Date_3"
        ,"General_Order_Date_4"
        ,"General_Order_Date_5"
        ,"ResourceManagerGUID"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string Site = "Site";
        public const string General_Order_Number = "General_Order_Number";
        public const string Order_Number = "Order_Number";
        public const string OrderGUID = "OrderGUID";
        public const string Resource_Approval_Status = "Resource_Approval_Status";
        public const string Resource_Notes = "Resource_Notes";
        public const string Package_Name = "Package_Name";
        public const string Organization = "Organization";
        public const string Building = "Building";
        public const string Open_Date = "Open_Date";
        public const string Close_Date = "Close_Date";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string Subscriber_Name = "Subscriber_Name";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string BuildingGUID = "BuildingGUID";
        public const string General_Order_Miscellaneous_1 = "General_Order_Miscellaneous_1";
        public const string General_Order_Miscellaneous_2 = "General_Order_Miscellaneous_2";
        public const string General_Order_Miscellaneous_3 = "General_Order_Miscellaneous_3";
        public const string General_Order_Miscellaneous_4 = "General_Order_Miscellaneous_4";
        public const string General_Order_Miscellaneous_5 = "General_Order_Miscellaneous_5";
        public const string General_Order_Miscellaneous_6 = "General_Order_Miscellaneous_6";
        public const string General_Order_Miscellaneous_7 = "General_Order_Miscellaneous_7";
        public const string General_Order_Miscellaneous_8 = "General_Order_Miscellaneous_8";
        public const string General_Order_Miscellaneous_9 = "General_Order_Miscellaneous_9";
        public const string General_Order_Miscellaneous_10 = "General_Order_Miscellaneous_10";
        public const string General_Order_Date_1 = "General_Order_Date_1";
        public const string General_Order_Date_2 = "General_Order_Date_2";
        public const string General_Order_Date_3 = "General_Order_Date_3";
        public const string General_Order_Date_4 = "General_Order_Date_4";
        public const string General_Order_Date_5 = "General_Order_Date_5";
        /// <summary>
        /// Appended after the date columns. This is the position that separates this shape's order
        /// from the component variant's.
        /// </summary>
        public const string ResourceManagerGUID = "ResourceManagerGUID";
    }
}

/// <summary>
/// Thirty-four columns. The per-component variant of WorkProjectFullApprovalStatus drops OrderGUID
/// and adds Component_Number_or_Name and ComponentType.
/// </summary>
public static class WorkProjectFullApprovalStatusComponent
{
    /// <summary>
    /// Plural "Components", unlike the singular class name.
    /// </summary>
    public const string TableName = "WorkProjectFullApprovalStatusComponents";
    /// <summary>
    /// Thirty-four entries: nineteen named ones at indexes 0 to 18, then the ten miscellaneous and
    /// five date names at indexes 19 to 33.
    /// </summary>
    public static readonly string[] Fields = new string[] {
         "GUID"
        ,"Site"
        ,"General_Order_Number"
        ,"Order_Number"
        ,"ResourceManagerGUID"
        ,"Resource_Approval_Status"
        ,"Resource_Notes"
        ,"Component_Number_or_Name"
        ,"ComponentType"
        ,"Package_Name"
        ,"Organization"
        ,"Building"
        ,"Open_Date"
        ,"Close_Date"
        ,"SubscriberGUID"
        ,"Subscriber_Name"
        ,"SiteGUID"
        ,"OrganizationGUID"
        ,"BuildingGUID"
        ,"General_Order_Miscellaneous_1"
        ,"General_Order_Miscellaneous_2"
        ,"General_Order_Miscellaneous_3"
        ,"General_Order_Miscellaneous_4"
        ,"General_Order_Miscellaneous_5"
        ,"General_Order_Miscellaneous_6"
        ,"General_Order_Miscellaneous_7"
        ,"General_Order_Miscellaneous_8"
        ,"General_Order_Miscellaneous_9"
        ,"General_Order_Miscellaneous_10"
        ,"General_Order_Date_1"
        ,"General_Order_Date_2"
        ,"General_Order_Date_3"
        ,"General_Order_Date_4"
        ,"General_Order_Date_5"
        };
public static class Field
    {
        public const string GUID = "GUID";
        public const string Site = "Site";
        public const string General_Order_Number = "General_Order_Number";
        public const string Order_Number = "Order_Number";
        public const string ResourceManagerGUID = "ResourceManagerGUID";
        public const string Resource_Approval_Status = "Resource_Approval_Status";
        public const string Resource_Notes = "Resource_Notes";
        public const string Component_Number_or_Name = "Component_Number_or_Name";
        public const string ComponentType = "ComponentType";
        public const string Package_Name = "Package_Name";
        public const string Organization = "Organization";
        public const string Building = "Building";
        public const string Open_Date = "Open_Date";
        public const string Close_Date = "Close_Date";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string Subscriber_Name = "Subscriber_Name";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string BuildingGUID = "BuildingGUID";
        public const string General_Order_Miscellaneous_1 = "General_Order_Miscellaneous_1";
        public const string General_Order_Miscellaneous_2 = "General_Order_Miscellaneous_2";
        public const string General_Order_Miscellaneous_3 = "General_Order_Miscellaneous_3";
        public const string General_Order_Miscellaneous_4 = "General_Order_Miscellaneous_4";
        public const string General_Order_Miscellaneous_5 = "General_Order_Miscellaneous_5";
        public const string General_Order_Miscellaneous_6 = "General_Order_Miscellaneous_6";
        public const string General_Order_Miscellaneous_7 = "General_Order_Miscellaneous_7";
        public const string General_Order_Miscellaneous_8 = "General_Order_Miscellaneous_8";
        public const string General_Order_Miscellaneous_9 = "General_Order_Miscellaneous_9";
        public const string General_Order_Miscellaneous_10 = "General_Order_Miscellaneous_10";
        public const string General_Order_Date_1 = "General_Order_Date_1";
        public const string General_Order_Date_2 = "General_Order_Date_2";
        public const string General_Order_Date_3 = "General_Order_Date_3";
        public const string General_Order_Date_4 = "General_Order_Date_4";
        /// <summary>
        /// Last of the thirty-four, at Fields index 33. Unlike the sibling status shape, nothing
        /// follows the date columns here.
        /// </summary>
        public const string General_Order_Date_5 = "General_Order_Date_5";
    }
}
}
#pragma warning restore 1591
