/*
 * Maps rows of the same views to plain classes. Each DTOBasic carries two sets of attributes
 * naming its view and columns: NPoco's TableName and Column, and the aliased TableOrView and
 * DbColumn. Most DTOBasic classes take the TableOrView argument from the SchemaDef constant in
 * their namespace, so that attribute shares the string with the name helpers. Each Query subclass
 * binds the generic CommonQuery to its namespace's DTOBasic. Copy gives a member-by-member
 * duplicate of a row object.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DbColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkCenterView {
	/// <summary>
	/// TableOrView and TableName both repeat "WorkCenterView" as a literal, which must match
	/// SchemaName.TableOrViewName(). ExplicitColumns limits NPoco mapping to properties marked
	/// Column, so a property without that attribute is not read from or written to the view.
	/// </summary>
	[Serializable]
	[TableOrView("WorkCenterView")]
	[TableName("WorkCenterView")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		/// <summary>
		/// Each property names its column twice, once for NPoco and once for the aliased attribute.
		/// Both must equal the string the matching SchemaName method returns.
		/// </summary>
		[Column("GUID")]
		[DbColumn("GUID")]
		public Guid GUID { get; set; }
		[Column("OrderGUID")]
		[DbColumn("OrderGUID")]
		public Guid OrderGUID { get; set; }
		[Column("WorkCenterName")]
		[DbColumn("WorkCenterName")]
		public String WorkCenterName { get; set; }
		/// <summary>
		/// Byte limits the value to 0 through 255. The same holds for TimeFrame and CurrentStatus
		/// below.
		/// </summary>
		[Column("PositionInTimeFrame")]
		[DbColumn("PositionInTimeFrame")]
		public Byte PositionInTimeFrame { get; set; }
		[Column("Time_Frame")]
		[DbColumn("Time_Frame")]
		public Byte TimeFrame { get; set; }
		[Column("Current_Status")]
		[DbColumn("Current_Status")]
		public Byte CurrentStatus { get; set; }
		/// <summary>
		/// Nullable here, while IsRequiredInWorkFlow further down is a plain bool, so only this
		/// flag can be left without a value in the object.
		/// </summary>
		[Column("IsOptional")]
		[DbColumn("IsOptional")]
		public bool? IsOptional { get; set; }
		[Column("Notes")]
		[DbColumn("Notes")]
		public String Notes { get; set; }
		[Column("SentToUserGUID")]
		[DbColumn("SentToUserGUID")]
		public Guid? SentToUserGUID { get; set; }
		[Column("WorkCenterGUID")]
		[DbColumn("WorkCenterGUID")]
		public Guid WorkCenterGUID { get; set; }
		[Column("User_Name")]
		[DbColumn("User_Name")]
		public String UserName { get; set; }
		[Column("Last_Name")]
		[DbColumn("Last_Name")]
		public String LastName { get; set; }
		[Column("First_Name")]
		[DbColumn("First_Name")]
		public String FirstName { get; set; }
		[Column("User_Job_Title")]
		[DbColumn("User_Job_Title")]
		public String UserJobTitle { get; set; }
		[Column("AttnMsg")]
		[DbColumn("AttnMsg")]
		public String AttnMsg { get; set; }
		[Column("IsRequiredInWorkFlow")]
		[DbColumn("IsRequiredInWorkFlow")]
		public bool IsRequiredInWorkFlow { get; set; }
		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property of this class is a value type, a
		/// nullable value type or an immutable string, so changing the copy's properties does not
		/// change the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	/// <summary>
	/// Adds no members and only fixes the type argument of CommonQuery to this namespace's
	/// DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKTerminalBuildingGUIDTerminalID {
	/// <summary>
	/// TableOrView reads the SchemaDef constant, but TableName still repeats the view name as a
	/// literal, so a rename has to touch both.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_Terminal_BuildingGUID_Terminal_ID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[Column("BuildingGUID")]
		[DbColumn("BuildingGUID")]
		public Guid BuildingGUID { get; set; }
		[Column("Terminal_ID")]
		[DbColumn("Terminal_ID")]
		public String TerminalID { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKSubscriberMainUserName {
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_SubscriberMain_User_Name")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[Column("User_Name")]
		[DbColumn("User_Name")]
		public String UserName { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKSubscriberMainAltSubNumber {
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_SubscriberMain_Alt_Sub_Number")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[Column("Alt_Sub_Number")]
		[DbColumn("Alt_Sub_Number")]
		public String AltSubNumber { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKEquipmentServiceMainVendorGUIDVendorEquipmentName {
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		/// <summary>
		/// Guid? lets the object hold no vendor id, while the view's other column is a string.
		/// </summary>
		[Column("VendorGUID")]
		[DbColumn("VendorGUID")]
		public Guid? VendorGUID { get; set; }
		[Column("Vendor_Equipment_Name")]
		[DbColumn("Vendor_Equipment_Name")]
		public String VendorEquipmentName { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKEquipmentServiceItemPropertyIdentifier {
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_EquipmentServiceItem_Property_Identifier")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[Column("Property_Identifier")]
		[DbColumn("Property_Identifier")]
		public String PropertyIdentifier { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKCrossConnectAssignmentGUID {
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_CrossConnect_AssignmentGUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[Column("AssignmentGUID")]
		[DbColumn("AssignmentGUID")]
		public Guid? AssignmentGUID { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKCnetoMlilemnlUDFaeUDRwNmelcubrPnNme {
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		/// <summary>
		/// TerminalGUID is a plain Guid and the other four properties are nullable. Row, block and
		/// pin numbers are Int16?, which allows -32768 to 32767 or no value.
		/// </summary>
		[Column("TerminalGUID")]
		[DbColumn("TerminalGUID")]
		public Guid TerminalGUID { get; set; }
		[Column("FrameGUID")]
		[DbColumn("FrameGUID")]
		public Guid? FrameGUID { get; set; }
		[Column("Row_Number")]
		[DbColumn("Row_Number")]
		public Int16? RowNumber { get; set; }
		[Column("Block_Number")]
		[DbColumn("Block_Number")]
		public Int16? BlockNumber { get; set; }
		[Column("Pin_Number")]
		[DbColumn("Pin_Number")]
		public Int16? PinNumber { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKBillingAccountFolderAssocBillingAccountGUID {
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_BillingAccountFolderAssoc_BillingAccountGUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[Column("BillingAccountGUID")]
		[DbColumn("BillingAccountGUID")]
		public Guid? BillingAccountGUID { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKBilledHistoryFolderAssocBilledHistoryGUID {
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[Column("BilledHistoryGUID")]
		[DbColumn("BilledHistoryGUID")]
		public Guid? BilledHistoryGUID { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.vwUKAccountStatusManagementBillingAccountGUIDDateApplied {
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase {
		[Column("BillingAccountGUID")]
		[DbColumn("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }
		/// <summary>
		/// DateTime? lets a row carry no applied date, while BillingAccountGUID beside it is
		/// required by its type.
		/// </summary>
		[Column("Date_Applied")]
		[DbColumn("Date_Applied")]
		public DateTime? DateApplied { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	public class Query : CommonQuery<DTOBasic> {
	}

}
namespace Unique.DTO.View.VendorMediaImportTemplateRowFilterList {

	/// <summary>
	/// Besides IDTOBase this class implements GUIDField, like the WorkCenterView DTO above. Both
	/// classes expose a GUID property.
	/// </summary>
	[Serializable]
	[TableOrView(SchemaDef.TableOrViewName)]
	[TableName("VendorMediaImportTemplateRowFilterList")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[Column("VendorMediaImportTemplateGUID")]
		[DbColumn("VendorMediaImportTemplateGUID")]
		public Guid VendorMediaImportTemplateGUID { get; set; }
		[Column("GUID")]
		[DbColumn("GUID")]
		public Guid GUID { get; set; }
		[Column("VendorMediaImportTemplateColumnGUID")]
		[DbColumn("VendorMediaImportTemplateColumnGUID")]
		public Guid VendorMediaImportTemplateColumnGUID { get; set; }
		/// <summary>
		/// Byte keeps SearchType within 0 to 255. The class does not interpret it.
		/// </summary>
		[Column("Search_Type")]
		[DbColumn("Search_Type")]
		public Byte SearchType { get; set; }
		[Column("Value")]
		[DbColumn("Value")]
		public String Value { get; set; }
		[Column("End_Value")]
		[DbColumn("End_Value")]
		public String EndValue { get; set; }
		[Column("Exclude_Matches")]
		[DbColumn("Exclude_Matches")]
		public bool ExcludeMatches { get; set; }
		/// <summary>
		/// Int16? lets a filter row have no execution order; nothing in this class sorts by it.
		/// </summary>
		[Column("Order_Of_Execution")]
		[DbColumn("Order_Of_Execution")]
		public Int16? OrderOfExecution { get; set; }
		public DTOBasic Copy() {
			return (DTOBasic)MemberwiseClone();
		}
	}

	/// <summary>
	/// Same empty binding of CommonQuery to this namespace's DTOBasic as in the other namespaces.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> {
	}

}
