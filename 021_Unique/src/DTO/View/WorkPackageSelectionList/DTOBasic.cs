/*
 * Maps rows of the WorkPackageSelectionList view onto DTOBasic. The row carries the same columns
 * and types as the WorkPackageList row plus a nullable Selected flag. There is no SchemaDef or
 * SchemaName, so every table and column name is written as a literal, twice per property: once for
 * DtoReflection and once for NPoco. The Query class in the same namespace binds CommonQuery to
 * this type.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkPackageSelectionList
{


    /// <summary>
    /// The view name appears as a literal in both table attributes, so a rename must change both;
    /// ExplicitColumns restricts NPoco to properties marked with its Column.
    /// </summary>
    [Serializable]
    [TableOrView("WorkPackageSelectionList")]
    [TableName("WorkPackageSelectionList")]
    [ExplicitColumns]
    public class DTOBasic:
        IDTOBase, GUIDField
    {
        /// <summary>
        /// In each pair of attributes the two strings must name the same view column, since each
        /// mapper reads only its own attribute.
        /// </summary>
        [DtoReflection.Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [DtoReflection.Column("ProjectGUID"), NPoco.Column("ProjectGUID")]
        public Guid ProjectGUID { get; set; }
        [DtoReflection.Column("OrderGUID"), NPoco.Column("OrderGUID")]
        public Guid? OrderGUID { get; set; }
        [DtoReflection.Column("PackageGUID"), NPoco.Column("PackageGUID")]
        public Guid? PackageGUID { get; set; }
        [DtoReflection.Column("SetMainGUID"), NPoco.Column("SetMainGUID")]
        public Guid? SetMainGUID { get; set; }
        [DtoReflection.Column("CircuitGUID"), NPoco.Column("CircuitGUID")]
        public Guid? CircuitGUID { get; set; }
        [DtoReflection.Column("SubscriberGUID"), NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }
        [DtoReflection.Column("AccountGUID"), NPoco.Column("AccountGUID")]
        public Guid? AccountGUID { get; set; }
        [DtoReflection.Column("AuthCodeGUID"), NPoco.Column("AuthCodeGUID")]
        public Guid? AuthCodeGUID { get; set; }
        [DtoReflection.Column("CellPhoneGUID"), NPoco.Column("CellPhoneGUID")]
        public Guid? CellPhoneGUID { get; set; }
        [DtoReflection.Column("GeneralTaskGUID"), NPoco.Column("GeneralTaskGUID")]
        public Guid? GeneralTaskGUID { get; set; }
        [DtoReflection.Column("Order_Number"), NPoco.Column("Order_Number")]
        public string OrderNumber { get; set; }
        [DtoReflection.Column("Is_Trouble_Ticket"), NPoco.Column("Is_Trouble_Ticket")]
        public bool? IsTroubleTicket { get; set; }
        [DtoReflection.Column("Package_Name"), NPoco.Column("Package_Name")]
        public string PackageName { get; set; }
        [DtoReflection.Column("Package_Type"), NPoco.Column("Package_Type")]
        public byte? PackageType { get; set; }
        [DtoReflection.Column("Package_Action"), NPoco.Column("Package_Action")]
        public byte? PackageAction { get; set; }
        [DtoReflection.Column("Resource_Approval_Status"), NPoco.Column("Resource_Approval_Status")]
        public int? ResourceApprovalStatus { get; set; }
        [DtoReflection.Column("Resource_Notes"), NPoco.Column("Resource_Notes")]
        public string ResourceNotes { get; set; }
        [DtoReflection.Column("Request_Notes"), NPoco.Column("Request_Notes")]
        public string RequestNotes { get; set; }
        [DtoReflection.Column("Order_Status"), NPoco.Column("Order_Status")]
        public byte? OrderStatus { get; set; }
        [DtoReflection.Column("Description"), NPoco.Column("Description")]
        public string Description { get; set; }
        /// <summary>
        /// The cost pair is decimal?, exact for base-10 amounts, and null stays distinct from zero.
        /// </summary>
        [DtoReflection.Column("Total_One_Time_Cost"), NPoco.Column("Total_One_Time_Cost")]
        public decimal? TotalOneTimeCost { get; set; }
        [DtoReflection.Column("Total_Recurring_Cost"), NPoco.Column("Total_Recurring_Cost")]
        public decimal? TotalRecurringCost { get; set; }
        [DtoReflection.Column("Cancel_Package_Date"), NPoco.Column("Cancel_Package_Date")]
        public DateTime? CancelPackageDate { get; set; }
        [DtoReflection.Column("Work_Order_Description"), NPoco.Column("Work_Order_Description")]
        public string WorkOrderDescription { get; set; }
        [DtoReflection.Column("AS5300PhoneGUID"), NPoco.Column("AS5300PhoneGUID")]
        public Guid? AS5300PhoneGUID { get; set; }
        [DtoReflection.Column("CiscoPhoneGUID"), NPoco.Column("CiscoPhoneGUID")]
        public Guid? CiscoPhoneGUID { get; set; }
		
		/// <summary>
		/// Selected is the only column not in WorkPackageList. Being bool?, it reads as null when
		/// the column is NULL, so handle null explicitly rather than casting to bool, which throws.
		/// </summary>
		[DtoReflection.Column("Selected"), NPoco.Column("Selected")]
        public bool? Selected { get; set; }

        #region Deep Copy

        /// <summary>
        /// MemberwiseClone gives a shallow copy, but the only members are value types, nullable
        /// structs and strings, so the clone shares no mutable state with the source.
        /// </summary>
        public DTOBasic Copy() => (DTOBasic)MemberwiseClone();
        #endregion
    }

}
