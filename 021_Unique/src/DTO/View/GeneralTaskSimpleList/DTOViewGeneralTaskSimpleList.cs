/*
 * Maps rows of the GeneralTaskSimpleList view onto DTOBasic objects and provides a query type for
 * them. Each property carries two column attributes that give the same name: one is read by the
 * project's reflection helpers and the other by the NPoco mapper. With ExplicitColumns, NPoco maps
 * only the properties that carry a Column attribute. Query gets all of its behaviour from
 * CommonQuery<DTOBasic>.
 */
using System;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.GeneralTaskSimpleList
{
    /// <summary>
    /// The view name appears in two attributes here, one for each mapping layer, and the two must
    /// be kept in step.
    /// </summary>
    [Serializable]
    [DTOReflection.TableOrView("GeneralTaskSimpleList")]
    [TableName("GeneralTaskSimpleList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [DTOReflection.Column("General_Task_Type"), Column("General_Task_Type")] public String GeneralTaskType { get; set; }
        [DTOReflection.Column("General_Task_Status"), Column("General_Task_Status")] public String GeneralTaskStatus { get; set; }
        [DTOReflection.Column("Organization_Name"), Column("Organization_Name")] public String OrganizationName { get; set; }
        [DTOReflection.Column("Organization_Path"), Column("Organization_Path")] public String OrganizationPath { get; set; }
        [DTOReflection.Column("Site"), Column("Site")] public String Site { get; set; }
        [DTOReflection.Column("Subscriber_First_Name"), Column("Subscriber_First_Name")] public String SubscriberFirstName { get; set; }
        [DTOReflection.Column("Subscriber_Last_Name"), Column("Subscriber_Last_Name")] public String SubscriberLastName { get; set; }
        [DTOReflection.Column("Subscriber_Email_Address"), Column("Subscriber_Email_Address")] public String SubscriberEmailAddress { get; set; }
        /// <summary>
        /// GUID and SiteGUID are non-nullable Guid, so a database null cannot be held in them.
        /// TaskTypeGUID, TaskStatusGUID, OrganizationGUID and SubscriberGUID are Guid? and can be
        /// null.
        /// </summary>
        [DTOReflection.Column("GUID"), Column("GUID")] public Guid GUID { get; set; }
        [DTOReflection.Column("Task_Name"), Column("Task_Name")] public String TaskName { get; set; }
        [DTOReflection.Column("SiteGUID"), Column("SiteGUID")] public Guid SiteGUID { get; set; }
        [DTOReflection.Column("Task_Subject"), Column("Task_Subject")] public String TaskSubject { get; set; }
        /// <summary>
        /// The Int32? and DateTime? properties here can hold null, which is different from 0 or
        /// DateTime.MinValue.
        /// </summary>
        [DTOReflection.Column("Priority_Number"), Column("Priority_Number")] public Int32? PriorityNumber { get; set; }
        [DTOReflection.Column("Open_Date"), Column("Open_Date")] public DateTime? OpenDate { get; set; }
        [DTOReflection.Column("Due_Date"), Column("Due_Date")] public DateTime? DueDate { get; set; }
        [DTOReflection.Column("Close_Date"), Column("Close_Date")] public DateTime? CloseDate { get; set; }
        [DTOReflection.Column("TaskTypeGUID"), Column("TaskTypeGUID")] public Guid? TaskTypeGUID { get; set; }
        [DTOReflection.Column("TaskStatusGUID"), Column("TaskStatusGUID")] public Guid? TaskStatusGUID { get; set; }
        [DTOReflection.Column("Estimated_Hours_To_Complete"), Column("Estimated_Hours_To_Complete")] public Int32? EstimatedHoursToComplete { get; set; }
        [DTOReflection.Column("Estimated_Days_To_Complete"), Column("Estimated_Days_To_Complete")] public Int32? EstimatedDaysToComplete { get; set; }
        [DTOReflection.Column("OrganizationGUID"), Column("OrganizationGUID")] public Guid? OrganizationGUID { get; set; }
        [DTOReflection.Column("SubscriberGUID"), Column("SubscriberGUID")] public Guid? SubscriberGUID { get; set; }
        [DTOReflection.Column("General_Task_Misc_1"), Column("General_Task_Misc_1")] public String GeneralTaskMisc1 { get; set; }
        [DTOReflection.Column("General_Task_Misc_2"), Column("General_Task_Misc_2")] public String GeneralTaskMisc2 { get; set; }
        [DTOReflection.Column("General_Task_Misc_3"), Column("General_Task_Misc_3")] public String GeneralTaskMisc3 { get; set; }
        [DTOReflection.Column("General_Task_Misc_4"), Column("General_Task_Misc_4")] public String GeneralTaskMisc4 { get; set; }
        [DTOReflection.Column("General_Task_Misc_5"), Column("General_Task_Misc_5")] public String GeneralTaskMisc5 { get; set; }
        [DTOReflection.Column("Task_Description"), Column("Task_Description")] public String TaskDescription { get; set; }
        [DTOReflection.Column("Vendor_Award_Date"), Column("Vendor_Award_Date")] public DateTime? VendorAwardDate { get; set; }
        [DTOReflection.Column("Delivery_Date"), Column("Delivery_Date")] public DateTime? DeliveryDate { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property is a string, a Guid or a nullable
        /// value type, so the copy shares only immutable strings, and setting properties on it
        /// leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    /// <summary>
    /// Adds no members; every query member comes from CommonQuery&lt;DTOBasic&gt;.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {

    }
}
