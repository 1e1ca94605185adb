/*
 * Describes the EquipmentServiceBilledRecurringHistory view. SchemaDef holds the view and column
 * names as constants, and SchemaName returns them from instance methods with an optional view-name
 * prefix. DTOBasic maps one row to typed properties through two parallel sets of column
 * attributes, and Query derives from CommonQuery with DTOBasic and declares nothing itself. The
 * columns appear in the same order in all three types, and each name is written in four places.
 * Adding or renaming a column means editing SchemaDef, SchemaName and both attributes on the
 * property together.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using U = Unique.Utilities;
using u = Unique.Utilities;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using System.Linq.Expressions;


namespace Unique.DTO.View.EquipmentServiceBilledRecurringHistory
{
				/// <summary>
				/// As const fields these values are compiled into every caller, so a change here
				/// reaches other assemblies only when they are rebuilt.
				/// </summary>
				public class SchemaDef
				{

					#region Table/View Name

					public const string TableOrViewName = "EquipmentServiceBilledRecurringHistory";

					#endregion

					#region Field Name

					/// <summary>
					/// Column names keep underscores that the constant names drop, as
					/// FdAllowCostAdjustment gives Allow_Cost_Adjustment. Guid-suffixed names such
					/// as BilledAssignmentAccountGUID have no underscores at all.
					/// </summary>
					public const string FdAllowCostAdjustment = "Allow_Cost_Adjustment";		
					public const string FdBilledAssignmentAccountGUID = "BilledAssignmentAccountGUID";		
					public const string FdLastBillDate = "Last_Bill_Date";		
					public const string FdOneTimeCost = "One_Time_Cost";		
					public const string FdRecurringCost = "Recurring_Cost";		
					public const string FdBillableCostTypeGUID = "BillableCostTypeGUID";		
					public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";		
					/// <summary>
					/// The billing policy columns come in three pairs, each policy beside a
					/// Default_ counterpart. DTOBasic carries all six as nullable bytes, and no
					/// meaning is given to their values here.
					/// </summary>
					public const string FdZeroCostBillingPolicy = "Zero_Cost_Billing_Policy";		
					public const string FdDefaultZeroCostBillingPolicy = "Default_Zero_Cost_Billing_Policy";		
					public const string FdVendorImportChargeBillingPolicy = "Vendor_Import_Charge_Billing_Policy";		
					public const string FdSystemChargeBillingPolicy = "System_Charge_Billing_Policy";		
					public const string FdDefaultVendorImportChargeBillingPolicy = "Default_Vendor_Import_Charge_Billing_Policy";		
					public const string FdDefaultSystemChargeBillingPolicy = "Default_System_Charge_Billing_Policy";		
					public const string FdGUID = "GUID";		
					public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";		
					public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";		
					public const string FdInstallDate = "Install_Date";		
					public const string FdDeleteDate = "Delete_Date";		
					public const string FdAdjustedOneTimeCost = "Adjusted_One_Time_Cost";		
					public const string FdAdjustedRecurringCost = "Adjusted_Recurring_Cost";		
					public const string FdQuantity = "Quantity";		
					public const string FdLocation = "Location";		
					public const string FdWorkOrderGUID = "WorkOrderGUID";		
					public const string FdWorkPackageGUID = "WorkPackageGUID";		
					public const string FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";		
					/// <summary>
					/// This view spells the column with Prj, while the
					/// EquipmentServiceAssignedViewWithoutSetButton view uses Project. The constant
					/// must follow this view's spelling as written, and the two names must not be
					/// merged.
					/// </summary>
					public const string FdVendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";		
					public const string FdVendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";		
					public const string FdTechnicianGUID = "TechnicianGUID";		
					public const string FdNotes = "Notes";		
					public const string FdImportedForeignCurrencyOneTimeCost = "Imported_Foreign_Currency_One_Time_Cost";		
					public const string FdImportedForeignCurrencyRecurringCost = "Imported_Foreign_Currency_Recurring_Cost";	
					#endregion

				}




				/// <summary>
				/// SchemaName methods read no state, so any instance gives identical results, and
				/// there is nothing to supply when creating one.
				/// </summary>
				public class SchemaName
				{

				#region Table/View Name

					 /// <summary>
					 /// Returns the bare view name: the same text as SchemaDef.TableOrViewName and
					 /// the prefix used by every Fn method below.
					 /// </summary>
					 public string TableOrViewName()
					 { 
						 return "EquipmentServiceBilledRecurringHistory";  
					 }
  
			#endregion

					#region DB Field Name

					#region AllowCostAdjustment field
					/// <summary>
					/// Returns Allow_Cost_Adjustment when includeTableName is false or omitted.
					/// When it is true, returns
					/// EquipmentServiceBilledRecurringHistory.Allow_Cost_Adjustment, for queries
					/// where a joined table has a column of the same name.
					/// </summary>
					public string  FnAllowCostAdjustment(bool includeTableName = false)
					{
						string result ="Allow_Cost_Adjustment";
						// Comparing with true is the only branch taken. The prefix is joined with
						// a plain dot and no identifier quoting, so the output is a raw dotted
						// name.
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region BilledAssignmentAccountGUID field
					public string  FnBilledAssignmentAccountGUID(bool includeTableName = false)
					{
						string result ="BilledAssignmentAccountGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region LastBillDate field
					public string  FnLastBillDate(bool includeTableName = false)
					{
						string result ="Last_Bill_Date";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region OneTimeCost field
					/// <summary>
					/// The EquipmentServiceAssignedViewWithoutSetButton view also has a
					/// One_Time_Cost column. In a join of the two views, passing true gives
					/// EquipmentServiceBilledRecurringHistory.One_Time_Cost, which keeps the
					/// reference unambiguous.
					/// </summary>
					public string  FnOneTimeCost(bool includeTableName = false)
					{
						string result ="One_Time_Cost";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region RecurringCost field
					/// <summary>
					/// Returns Recurring_Cost, or
					/// EquipmentServiceBilledRecurringHistory.Recurring_Cost when includeTableName
					/// is true. Adjusted_Recurring_Cost and
					/// Imported_Foreign_Currency_Recurring_Cost have methods of their own, so pick
					/// the one that matches the column wanted.
					/// </summary>
					public string  FnRecurringCost(bool includeTableName = false)
					{
						string result ="Recurring_Cost";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region BillableCostTypeGUID field
					public string  FnBillableCostTypeGUID(bool includeTableName = false)
					{
						string result ="BillableCostTypeGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region TypeOfServiceGUID field
					public string  FnTypeOfServiceGUID(bool includeTableName = false)
					{
						string result ="TypeOfServiceGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region ZeroCostBillingPolicy field
					/// <summary>
					/// Passing true gives
					/// EquipmentServiceBilledRecurringHistory.Zero_Cost_Billing_Policy. The
					/// Default_ counterpart is returned by the separate
					/// FnDefaultZeroCostBillingPolicy.
					/// </summary>
					public string  FnZeroCostBillingPolicy(bool includeTableName = false)
					{
						string result ="Zero_Cost_Billing_Policy";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region DefaultZeroCostBillingPolicy field
					public string  FnDefaultZeroCostBillingPolicy(bool includeTableName = false)
					{
						string result ="Default_Zero_Cost_Billing_Policy";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region VendorImportChargeBillingPolicy field
					public string  FnVendorImportChargeBillingPolicy(bool includeTableName = false)
					{
						string result ="Vendor_Import_Charge_Billing_Policy";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region SystemChargeBillingPolicy field
					public string  FnSystemChargeBillingPolicy(bool includeTableName = false)
					{
						string result ="System_Charge_Billing_Policy";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region DefaultVendorImportChargeBillingPolicy field
					public string  FnDefaultVendorImportChargeBillingPolicy(bool includeTableName = false)
					{
						string result ="Default_Vendor_Import_Charge_Billing_Policy";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region DefaultSystemChargeBillingPolicy field
					public string  FnDefaultSystemChargeBillingPolicy(bool includeTableName = false)
					{
						string result ="Default_System_Charge_Billing_Policy";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region GUID field
					/// <summary>
					/// Passing true yields EquipmentServiceBilledRecurringHistory.GUID. The other
					/// views in this set also have a GUID column, so a bare GUID would be ambiguous
					/// in a join between them.
					/// </summary>
					public string  FnGUID(bool includeTableName = false)
					{
						string result ="GUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region BilledAssignmentGUID field
					public string  FnBilledAssignmentGUID(bool includeTableName = false)
					{
						string result ="BilledAssignmentGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region EquipmentServiceItemGUID field
					public string  FnEquipmentServiceItemGUID(bool includeTableName = false)
					{
						string result ="EquipmentServiceItemGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region InstallDate field
					public string  FnInstallDate(bool includeTableName = false)
					{
						string result ="Install_Date";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region DeleteDate field
					public string  FnDeleteDate(bool includeTableName = false)
					{
						string result ="Delete_Date";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region AdjustedOneTimeCost field
					public string  FnAdjustedOneTimeCost(bool includeTableName = false)
					{
						string result ="Adjusted_One_Time_Cost";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region AdjustedRecurringCost field
					public string  FnAdjustedRecurringCost(bool includeTableName = false)
					{
						string result ="Adjusted_Recurring_Cost";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region Quantity field
					public string  FnQuantity(bool includeTableName = false)
					{
						string result ="Quantity";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region Location field
					public string  FnLocation(bool includeTableName = false)
					{
						string result ="Location";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region WorkOrderGUID field
					/// <summary>
					/// With includeTableName false this returns WorkOrderGUID unchanged, because
					/// that column name has no underscore and matches the method suffix exactly.
					/// </summary>
					public string  FnWorkOrderGUID(bool includeTableName = false)
					{
						string result ="WorkOrderGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region WorkPackageGUID field
					public string  FnWorkPackageGUID(bool includeTableName = false)
					{
						string result ="WorkPackageGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region VendorMediaImportProjectGUID field
					public string  FnVendorMediaImportProjectGUID(bool includeTableName = false)
					{
						string result ="VendorMediaImportProjectGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region VendorMediaImportPrjFileGUID field
					public string  FnVendorMediaImportPrjFileGUID(bool includeTableName = false)
					{
						string result ="VendorMediaImportPrjFileGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region VendorMediaImportPrjGroupGUID field
					public string  FnVendorMediaImportPrjGroupGUID(bool includeTableName = false)
					{
						string result ="VendorMediaImportPrjGroupGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region TechnicianGUID field
					/// <summary>
					/// Follows the same rule: with true the result is
					/// EquipmentServiceBilledRecurringHistory.TechnicianGUID, and with false it is
					/// the bare name.
					/// </summary>
					public string  FnTechnicianGUID(bool includeTableName = false)
					{
						string result ="TechnicianGUID";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region Notes field
					public string  FnNotes(bool includeTableName = false)
					{
						string result ="Notes";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region ImportedForeignCurrencyOneTimeCost field
					public string  FnImportedForeignCurrencyOneTimeCost(bool includeTableName = false)
					{
						string result ="Imported_Foreign_Currency_One_Time_Cost";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		
					#region ImportedForeignCurrencyRecurringCost field
					/// <summary>
					/// Returns Imported_Foreign_Currency_Recurring_Cost, the last column in the
					/// list. A new column needs a method here as well as its SchemaDef constant and
					/// its DTOBasic property.
					/// </summary>
					public string  FnImportedForeignCurrencyRecurringCost(bool includeTableName = false)
					{
						string result ="Imported_Foreign_Currency_Recurring_Cost";
						if(includeTableName == true){
							result="EquipmentServiceBilledRecurringHistory." + result;
						}
						return result;
					}
				#endregion		

				#endregion


				}

				#region DTO DEFINE

					/// <summary>
					/// TableOrView and TableName must name the same view. ExplicitColumns makes
					/// NPoco map only the properties marked with its Column attribute, so a
					/// property added without one is ignored by that layer.
					/// </summary>
					[Unique.Utilities.DTO.Reflection.TableOrView("EquipmentServiceBilledRecurringHistory")]
					[Unique.Lib.NPoco.TableName ("EquipmentServiceBilledRecurringHistory")]
					[Unique.Lib.NPoco.ExplicitColumns]
					[Serializable()]
					public class DTOBasic : IDTOBase,GUIDField 
					{

						/// <summary>
						/// AllowCostAdjustment is a plain bool, so unlike the nullable columns it
						/// cannot hold null. A DTOBasic built in code starts with false.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("Allow_Cost_Adjustment")]
						[Unique.Lib.NPoco.Column ("Allow_Cost_Adjustment")]
						public bool AllowCostAdjustment { get; set; }
						/// <summary>
						/// Only BillableCostTypeGUID, GUID, BilledAssignmentGUID and
						/// EquipmentServiceItemGUID are non-nullable Guids; every other Guid
						/// property here is nullable. New instances have those four set to
						/// Guid.Empty until they are assigned.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentAccountGUID")]
						[Unique.Lib.NPoco.Column ("BilledAssignmentAccountGUID")]
						public System.Guid? BilledAssignmentAccountGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Last_Bill_Date")]
						[Unique.Lib.NPoco.Column ("Last_Bill_Date")]
						public System.DateTime? LastBillDate { get; set; }
						/// <summary>
						/// OneTimeCost and RecurringCost sit beside separate Adjusted_ and
						/// Imported_Foreign_Currency_ variants. Each is its own nullable decimal,
						/// and nothing in this class derives one from another.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("One_Time_Cost")]
						[Unique.Lib.NPoco.Column ("One_Time_Cost")]
						public decimal? OneTimeCost { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Recurring_Cost")]
						[Unique.Lib.NPoco.Column ("Recurring_Cost")]
						public decimal? RecurringCost { get; set; }
						/// <summary>
						/// BillableCostTypeGUID and TypeOfServiceGUID differ in nullability: the
						/// first always holds a Guid, which is Guid.Empty if unset, while the
						/// second can be null.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("BillableCostTypeGUID")]
						[Unique.Lib.NPoco.Column ("BillableCostTypeGUID")]
						public System.Guid BillableCostTypeGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("TypeOfServiceGUID")]
						[Unique.Lib.NPoco.Column ("TypeOfServiceGUID")]
						public System.Guid? TypeOfServiceGUID { get; set; }
						/// <summary>
						/// The six policy properties are nullable bytes, so each holds either null
						/// or a value from 0 to 255.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("Zero_Cost_Billing_Policy")]
						[Unique.Lib.NPoco.Column ("Zero_Cost_Billing_Policy")]
						public byte? ZeroCostBillingPolicy { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Default_Zero_Cost_Billing_Policy")]
						[Unique.Lib.NPoco.Column ("Default_Zero_Cost_Billing_Policy")]
						public byte? DefaultZeroCostBillingPolicy { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Vendor_Import_Charge_Billing_Policy")]
						[Unique.Lib.NPoco.Column ("Vendor_Import_Charge_Billing_Policy")]
						public byte? VendorImportChargeBillingPolicy { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("System_Charge_Billing_Policy")]
						[Unique.Lib.NPoco.Column ("System_Charge_Billing_Policy")]
						public byte? SystemChargeBillingPolicy { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Default_Vendor_Import_Charge_Billing_Policy")]
						[Unique.Lib.NPoco.Column ("Default_Vendor_Import_Charge_Billing_Policy")]
						public byte? DefaultVendorImportChargeBillingPolicy { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Default_System_Charge_Billing_Policy")]
						[Unique.Lib.NPoco.Column ("Default_System_Charge_Billing_Policy")]
						public byte? DefaultSystemChargeBillingPolicy { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("GUID")]
						[Unique.Lib.NPoco.Column ("GUID")]
						public System.Guid GUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
						[Unique.Lib.NPoco.Column ("BilledAssignmentGUID")]
						public System.Guid BilledAssignmentGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("EquipmentServiceItemGUID")]
						[Unique.Lib.NPoco.Column ("EquipmentServiceItemGUID")]
						public System.Guid EquipmentServiceItemGUID { get; set; }
						/// <summary>
						/// InstallDate is non-nullable, while DeleteDate and LastBillDate are
						/// nullable. A fresh instance has InstallDate at DateTime.MinValue.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("Install_Date")]
						[Unique.Lib.NPoco.Column ("Install_Date")]
						public System.DateTime InstallDate { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Delete_Date")]
						[Unique.Lib.NPoco.Column ("Delete_Date")]
						public System.DateTime? DeleteDate { get; set; }
						/// <summary>
						/// Arithmetic on these nullable decimals follows C# lifted operators. An
						/// OneTimeCost of 10 plus an AdjustedOneTimeCost of null gives null, not
						/// 10.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("Adjusted_One_Time_Cost")]
						[Unique.Lib.NPoco.Column ("Adjusted_One_Time_Cost")]
						public decimal? AdjustedOneTimeCost { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Adjusted_Recurring_Cost")]
						[Unique.Lib.NPoco.Column ("Adjusted_Recurring_Cost")]
						public decimal? AdjustedRecurringCost { get; set; }
						/// <summary>
						/// Quantity is a nullable decimal, so fractional amounts such as 1.5 can be
						/// stored and null differs from 0.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("Quantity")]
						[Unique.Lib.NPoco.Column ("Quantity")]
						public decimal? Quantity { get; set; }
						/// <summary>
						/// Location and Notes are strings and may be null. They are the only
						/// reference-type properties, and strings are immutable, so a shallow clone
						/// made by Copy cannot change the original through them.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("Location")]
						[Unique.Lib.NPoco.Column ("Location")]
						public string Location { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("WorkOrderGUID")]
						[Unique.Lib.NPoco.Column ("WorkOrderGUID")]
						public System.Guid? WorkOrderGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("WorkPackageGUID")]
						[Unique.Lib.NPoco.Column ("WorkPackageGUID")]
						public System.Guid? WorkPackageGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("VendorMediaImportProjectGUID")]
						[Unique.Lib.NPoco.Column ("VendorMediaImportProjectGUID")]
						public System.Guid? VendorMediaImportProjectGUID { get; set; }
						/// <summary>
						/// Both the attributes and the property name use the Prj spelling, matching
						/// the SchemaDef constants.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjFileGUID")]
						[Unique.Lib.NPoco.Column ("VendorMediaImportPrjFileGUID")]
						public System.Guid? VendorMediaImportPrjFileGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjGroupGUID")]
						[Unique.Lib.NPoco.Column ("VendorMediaImportPrjGroupGUID")]
						public System.Guid? VendorMediaImportPrjGroupGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("TechnicianGUID")]
						[Unique.Lib.NPoco.Column ("TechnicianGUID")]
						public System.Guid? TechnicianGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Notes")]
						[Unique.Lib.NPoco.Column ("Notes")]
						public string Notes { get; set; }
						/// <summary>
						/// Foreign currency amounts are held in their own nullable decimals next to
						/// OneTimeCost and RecurringCost; this class does no conversion between
						/// them.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("Imported_Foreign_Currency_One_Time_Cost")]
						[Unique.Lib.NPoco.Column ("Imported_Foreign_Currency_One_Time_Cost")]
						public decimal? ImportedForeignCurrencyOneTimeCost { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Imported_Foreign_Currency_Recurring_Cost")]
						[Unique.Lib.NPoco.Column ("Imported_Foreign_Currency_Recurring_Cost")]
						public decimal? ImportedForeignCurrencyRecurringCost { get; set; }

			        /// <summary>
			        /// Copy returns MemberwiseClone cast to DTOBasic. Every property is a value
			        /// type, a nullable value type or a string, so edits to the copy never reach
			        /// the original.
			        /// </summary>
			        public DTOBasic Copy()
					{
						return (DTOBasic)this.MemberwiseClone();
					}

				}

				#endregion

				#region Query

				/// <summary>
				/// Query declares no members, so all its behaviour comes from CommonQuery closed
				/// over DTOBasic.
				/// </summary>
				public class Query : CommonQuery<DTOBasic>
				{
	
				}

				#endregion

}
