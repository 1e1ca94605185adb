/*
 * Defines the row type for the WorkProjectWithManagerRefTCO view. It has the same columns,
 * attribute pairs and order as the WorkProjectWithManagerRef row type, plus one more nullable
 * Guid, TCOGuidResolved. Each property carries an NPoco Column attribute and a reflection Column
 * attribute with the identical column name, and TableOrView and TableName both name the view. The
 * Query class in the matching query file is typed on this DTOBasic. That is a distinct type from
 * the other view's DTOBasic despite the shared name, because each sits in its own namespace.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectWithManagerRefTCO
{
    /** WorkProjectWithManagerRefTCO **/

    ///<summary>
    ///<para>Summary for: WorkProjectWithManagerRefTCO</para>
    ///</summary>
    ///<remarks>
    ///<para>Summary of view WorkProjectWithManagerRefTCO.</para>
    ///</remarks>
    [Serializable]
    [TableOrView("WorkProjectWithManagerRefTCO")]
    [TableName("WorkProjectWithManagerRefTCO")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        ///<summary>
        ///<para>GUID column: GUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        ///<para>GeneralOrderNumber column: General_Order_Number</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Number")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Number")]
        public string GeneralOrderNumber { get; set; }

        ///<summary>
        ///<para>SiteGUID column: SiteGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        ///<summary>
        ///<para>Description column: Description</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Description")]
        [Unique.Utilities.DTO.Reflection.Column("Description")]
        public string Description { get; set; }

        ///<summary>
        ///<para>CreatedByUserGUID column: CreatedByUserGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("CreatedByUserGUID")]
        [Unique.Utilities.DTO.Reflection.Column("CreatedByUserGUID")]
        public Guid? CreatedByUserGUID { get; set; }

        ///<summary>
        ///<para>BuildingGUID column: BuildingGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        ///<summary>
        ///<para>SwitchGUID column: SwitchGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }

        ///<summary>
        ///<para>OrganizationGUID column: OrganizationGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        ///<summary>
        ///<para>SubscriberGUID column: SubscriberGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        ///<summary>
        ///<para>TCOGuid column: TCOGuid</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("TCOGuid")]
        [Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
        public Guid? TCOGuid { get; set; }

        ///<summary>
        ///<para>AccountGUID column: AccountGUID</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("AccountGUID")]
        [Unique.Utilities.DTO.Reflection.Column("AccountGUID")]
        public Guid? AccountGUID { get; set; }

        ///<summary>
        ///<para>AlternateProjectName column: Alternate_Project_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Alternate_Project_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Alternate_Project_Name")]
        public string AlternateProjectName { get; set; }

        ///<summary>
        ///<para>ContactName column: Contact_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Contact_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Contact_Name")]
        public string ContactName { get; set; }

        ///<summary>
        ///<para>ContactPhone column: Contact_Phone</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Contact_Phone")]
        [Unique.Utilities.DTO.Reflection.Column("Contact_Phone")]
        public string ContactPhone { get; set; }

        ///<summary>
        ///<para>Notes column: Notes</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Notes")]
        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        public string Notes { get; set; }

        ///<summary>
        ///<para>ProjectOpenDate column: Project_Open_Date</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Project_Open_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Project_Open_Date")]
        public DateTime ProjectOpenDate { get; set; }

        ///<summary>
        ///<para>ProjectCloseDate column: Project_Close_Date</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Project_Close_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Project_Close_Date")]
        public DateTime? ProjectCloseDate { get; set; }

        ///<summary>
        ///<para>PackageName column: Package_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Package_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Package_Name")]
        public string PackageName { get; set; }

        ///<summary>
        ///<para>PackageAction column: Package_Action</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Package_Action")]
        [Unique.Utilities.DTO.Reflection.Column("Package_Action")]
        public string PackageAction { get; set; }

        ///<summary>
        ///<para>PackageType column: Package_Type</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Package_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Package_Type")]
        public string PackageType { get; set; }

        ///<summary>
        ///<para>ComponentName column: Component_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Component_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Component_Name")]
        public string ComponentName { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous1 column: General_Order_Miscellaneous_1</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_1")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_1")]
        public string GeneralOrderMiscellaneous1 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous2 column: General_Order_Miscellaneous_2</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_2")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_2")]
        public string GeneralOrderMiscellaneous2 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous3 column: General_Order_Miscellaneous_3</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_3")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_3")]
        public string GeneralOrderMiscellaneous3 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous4 column: General_Order_Miscellaneous_4</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_4")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_4")]
        public string GeneralOrderMiscellaneous4 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous5 column: General_Order_Miscellaneous_5</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_5")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_5")]
        public string GeneralOrderMiscellaneous5 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous6 column: General_Order_Miscellaneous_6</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_6")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_6")]
        public string GeneralOrderMiscellaneous6 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous7 column: General_Order_Miscellaneous_7</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_7")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_7")]
        public string GeneralOrderMiscellaneous7 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous8 column: General_Order_Miscellaneous_8</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_8")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_8")]
        public string GeneralOrderMiscellaneous8 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous9 column: General_Order_Miscellaneous_9</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_9")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_9")]
        public string GeneralOrderMiscellaneous9 { get; set; }

        ///<summary>
        ///<para>GeneralOrderMiscellaneous10 column: General_Order_Miscellaneous_10</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Miscellaneous_10")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Miscellaneous_10")]
        public string GeneralOrderMiscellaneous10 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate1 column: General_Order_Date_1</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_1")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_1")]
        public DateTime? GeneralOrderDate1 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate2 column: General_Order_Date_2</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_2")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_2")]
        public DateTime? GeneralOrderDate2 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate3 column: General_Order_Date_3</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_3")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_3")]
        public DateTime? GeneralOrderDate3 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate4 column: General_Order_Date_4</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_4")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_4")]
        public DateTime? GeneralOrderDate4 { get; set; }

        ///<summary>
        ///<para>GeneralOrderDate5 column: General_Order_Date_5</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("General_Order_Date_5")]
        [Unique.Utilities.DTO.Reflection.Column("General_Order_Date_5")]
        public DateTime? GeneralOrderDate5 { get; set; }

        ///<summary>
        ///<para>RMGuidResolved column: RMGuidResolved</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("RMGuidResolved")]
        [Unique.Utilities.DTO.Reflection.Column("RMGuidResolved")]
        public Guid? RMGuidResolved { get; set; }

        ///<summary>
        ///<para>SubscriberName column: Subscriber_Name</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("Subscriber_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Subscriber_Name")]
        public string SubscriberName { get; set; }

        ///<summary>
        ///<para>TCOGuidResolved column: TCOGuidResolved</para>
        ///</summary>
        [Unique.Lib.NPoco.Column("TCOGuidResolved")]
        [Unique.Utilities.DTO.Reflection.Column("TCOGuidResolved")]
        public Guid? TCOGuidResolved { get; set; }

        /// <summary>
        /// Create a copy of this object.
        /// </summary>
        public DTOBasic Copy()
        {
            // Makes a shallow copy and casts it back to DTOBasic. Every property, including
            // TCOGuidResolved, is a string, Guid or DateTime, so the copy can be changed without
            // touching the original.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
