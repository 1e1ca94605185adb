/*
 * Describes one row of the BulkImportWorkOrder table as a plain property bag, with no logic beyond
 * a shallow Copy. Each property is mapped twice: once by the Column, PrimaryKey and TableOrView
 * attributes from the project's reflection namespace, and once by the matching Unique.Lib.NPoco
 * attributes. In both cases the column string, not the property name, decides which database
 * column is read or written. The two sets must name the same column, otherwise the two mapping
 * paths would load or save different data for the same property.
 */
using System; 

using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BulkImportWorkOrder
{
	/// <summary>
	/// The table name appears in both TableOrView and the NPoco TableName attribute, and GUID is
	/// declared the key in the NPoco PrimaryKey attribute as well as on the property itself, so
	/// changing one without the other splits the mappings. With ExplicitColumns, NPoco ignores any
	/// property left without an NPoco Column attribute.
	/// </summary>
	[Serializable]
	[TableOrView("BulkImportWorkOrder")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.TableName("BulkImportWorkOrder")]
	[Unique.Lib.NPoco.ExplicitColumns()]
	public class DTOBasic : IDTOBulkImportSite, IDTOBase
	{
		/// <summary>
		/// This is the row key. Being a non-nullable Guid, it holds Guid.Empty on a new instance
		/// until a value is assigned or loaded.
		/// </summary>
		[PrimaryKey]
        [Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID {get; set;}

		/// <summary>
		/// The status is stored as a byte, so it can only hold values 0 through 255, and a new
		/// instance starts at 0.
		/// </summary>
		[Column("Import_Status")]
		[Unique.Lib.NPoco.Column("Import_Status")]
		public byte ImportStatus {get; set;}

		[Column("Import_Process_Notes")]
		[Unique.Lib.NPoco.Column("Import_Process_Notes")]
		public string ImportProcessNotes {get; set;}

		/// <summary>
		/// Property names drop the underscores of their columns, so Order_Number maps to
		/// OrderNumber only through the attribute strings; renaming the property is harmless, but
		/// editing a string points the property at another column.
		/// </summary>
		[Column("Order_Number")]
		[Unique.Lib.NPoco.Column("Order_Number")]
		public string OrderNumber {get; set;}

		[Column("General_Order_Number")]
		[Unique.Lib.NPoco.Column("General_Order_Number")]
		public string GeneralOrderNumber {get; set;}

		/// <summary>
		/// Like most of the reference GUIDs here it is nullable, so a row without a site holds null
		/// rather than Guid.Empty.
		/// </summary>
		[Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public System.Guid? SiteGUID {get; set;}

		[Column("WorkFlowGUID")]
		[Unique.Lib.NPoco.Column("WorkFlowGUID")]
		public System.Guid? WorkFlowGUID {get; set;}

		[Column("Description")]
		[Unique.Lib.NPoco.Column("Description")]
		public string Description {get; set;}

		/// <summary>
		/// Dates are nullable DateTime values, so an empty date is null rather than
		/// DateTime.MinValue.
		/// </summary>
		[Column("Open_Date")]
		[Unique.Lib.NPoco.Column("Open_Date")]
		public System.DateTime? OpenDate {get; set;}

		[Column("Close_Date")]
		[Unique.Lib.NPoco.Column("Close_Date")]
		public System.DateTime? CloseDate {get; set;}

		[Column("BuildingGUID")]
		[Unique.Lib.NPoco.Column("BuildingGUID")]
		public System.Guid? BuildingGUID {get; set;}

		[Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid? SwitchGUID {get; set;}

		[Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public System.Guid? OrganizationGUID {get; set;}

		[Column("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public System.Guid? SubscriberGUID {get; set;}

		[Column("CustomerCodeGUID")]
		[Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		public System.Guid? CustomerCodeGUID {get; set;}

		[Column("AccountGUID")]
		[Unique.Lib.NPoco.Column("AccountGUID")]
		public System.Guid? AccountGUID {get; set;}

		[Column("Alternate_Order_Number")]
		[Unique.Lib.NPoco.Column("Alternate_Order_Number")]
		public string AlternateOrderNumber {get; set;}

		[Column("Contact_Name")]
		[Unique.Lib.NPoco.Column("Contact_Name")]
		public string ContactName {get; set;}

		[Column("Contact_Phone")]
		[Unique.Lib.NPoco.Column("Contact_Phone")]
		public string ContactPhone {get; set;}

		[Column("TCOGuid")]
		[Unique.Lib.NPoco.Column("TCOGuid")]
		public System.Guid? TCOGuid {get; set;}

		[Column("Due_Date")]
		[Unique.Lib.NPoco.Column("Due_Date")]
		public System.DateTime? DueDate {get; set;}

		[Column("WorkOrderCategoryGUID")]
		[Unique.Lib.NPoco.Column("WorkOrderCategoryGUID")]
		public System.Guid? WorkOrderCategoryGUID {get; set;}

		[Column("Note_Subject")]
		[Unique.Lib.NPoco.Column("Note_Subject")]
		public string NoteSubject {get; set;}

		[Column("Note_Text")]
		[Unique.Lib.NPoco.Column("Note_Text")]
		public string NoteText {get; set;}

		[Column("Note_Category")]
		[Unique.Lib.NPoco.Column("Note_Category")]
		public string NoteCategory {get; set;}

		/// <summary>
		/// Thirty string columns, Order_Trouble_Misc_1 through Order_Trouble_Misc_30, follow here,
		/// and each property takes its number from its column name.
		/// </summary>
		[Column("Order_Trouble_Misc_1")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_1")]
		public string OrderTroubleMisc1 {get; set;}

		[Column("Order_Trouble_Misc_2")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_2")]
		public string OrderTroubleMisc2 {get; set;}

		[Column("Order_Trouble_Misc_3")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_3")]
		public string OrderTroubleMisc3 {get; set;}

		[Column("Order_Trouble_Misc_4")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_4")]
		public string OrderTroubleMisc4 {get; set;}

		[Column("Order_Trouble_Misc_5")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_5")]
		public string OrderTroubleMisc5 {get; set;}

		[Column("Order_Trouble_Misc_6")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_6")]
		public string OrderTroubleMisc6 {get; set;}

		[Column("Order_Trouble_Misc_7")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_7")]
		public string OrderTroubleMisc7 {get; set;}

		[Column("Order_Trouble_Misc_8")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_8")]
		public string OrderTroubleMisc8 {get; set;}

		[Column("Order_Trouble_Misc_9")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_9")]
		public string OrderTroubleMisc9 {get; set;}

		[Column("Order_Trouble_Misc_10")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_10")]
		public string OrderTroubleMisc10 {get; set;}

		[Column("Order_Trouble_Misc_11")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_11")]
		public string OrderTroubleMisc11 {get; set;}

		[Column("Order_Trouble_Misc_12")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_12")]
		public string OrderTroubleMisc12 {get; set;}

		[Column("Order_Trouble_Misc_13")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_13")]
		public string OrderTroubleMisc13 {get; set;}

		[Column("Order_Trouble_Misc_14")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_14")]
		public string OrderTroubleMisc14 {get; set;}

		[Column("Order_Trouble_Misc_15")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_15")]
		public string OrderTroubleMisc15 {get; set;}

		[Column("Order_Trouble_Misc_16")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_16")]
		public string OrderTroubleMisc16 {get; set;}

		[Column("Order_Trouble_Misc_17")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_17")]
		public string OrderTroubleMisc17 {get; set;}

		[Column("Order_Trouble_Misc_18")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_18")]
		public string OrderTroubleMisc18 {get; set;}

		[Column("Order_Trouble_Misc_19")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_19")]
		public string OrderTroubleMisc19 {get; set;}

		[Column("Order_Trouble_Misc_20")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_20")]
		public string OrderTroubleMisc20 {get; set;}

		[Column("Order_Trouble_Misc_21")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_21")]
		public string OrderTroubleMisc21 {get; set;}

		[Column("Order_Trouble_Misc_22")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_22")]
		public string OrderTroubleMisc22 {get; set;}

		[Column("Order_Trouble_Misc_23")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_23")]
		public string OrderTroubleMisc23 {get; set;}

		[Column("Order_Trouble_Misc_24")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_24")]
		public string OrderTroubleMisc24 {get; set;}

		[Column("Order_Trouble_Misc_25")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_25")]
		public string OrderTroubleMisc25 {get; set;}

		[Column("Order_Trouble_Misc_26")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_26")]
		public string OrderTroubleMisc26 {get; set;}

		[Column("Order_Trouble_Misc_27")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_27")]
		public string OrderTroubleMisc27 {get; set;}

		[Column("Order_Trouble_Misc_28")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_28")]
		public string OrderTroubleMisc28 {get; set;}

		[Column("Order_Trouble_Misc_29")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_29")]
		public string OrderTroubleMisc29 {get; set;}

		[Column("Order_Trouble_Misc_30")]
		[Unique.Lib.NPoco.Column("Order_Trouble_Misc_30")]
		public string OrderTroubleMisc30 {get; set;}

		/// <summary>
		/// Unlike the other reference GUIDs this one is not nullable, so every row carries a
		/// project value, and an instance that was never filled in holds Guid.Empty.
		/// </summary>
		[Column("BulkImportProjectGUID")]
		[Unique.Lib.NPoco.Column("BulkImportProjectGUID")]
		public System.Guid BulkImportProjectGUID {get; set;}

		/// <summary>
		/// It is nullable, so a row need not point at an import file.
		/// </summary>
		[Column("BulkImportFileGUID")]
		[Unique.Lib.NPoco.Column("BulkImportFileGUID")]
		public System.Guid? BulkImportFileGUID {get; set;}

		/// <summary>
		/// It is nullable, so it stays null for a row that has no linked imported record.
		/// </summary>
		[Column("ImportedRecordGUID")]
		[Unique.Lib.NPoco.Column("ImportedRecordGUID")]
		public System.Guid? ImportedRecordGUID {get; set;}

        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Every property is a value type, a
        /// nullable value type or an immutable string, so setting a property on the copy never
        /// changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return ((DTOBasic)this.MemberwiseClone());
        }
	}
}
