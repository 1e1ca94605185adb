/*
 * Supplies the BilledInventoryDetail view name and the column name behind every DTOBasic property,
 * as strings for hand-built SQL. Each Fn method sets the database spelling and, if
 * includeTableName is true, prefixes "BilledInventoryDetail." so the column stays unambiguous in
 * joins. The class has no fields, so any instance, or a new one per call, returns identical
 * strings. Callers pair these names with DTOBasic properties by hand, so a renamed column must
 * change here and in the Column attributes together.
 */
namespace Unique.DTO.View.BilledInventoryDetail
{
	public class SchemaName
	{
		#region Name
		/// <summary>
		/// Returns the same literal that the Fn methods use as their prefix, without the trailing
		/// dot.
		/// </summary>
		public string TableOrViewName()
		{
			return "BilledInventoryDetail";
		}

		/// <summary>
		/// FnGUID() gives "GUID"; FnGUID(true) gives "BilledInventoryDetail.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{ 
			var name = @"GUID";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// Property AccountNumber maps to the column Account_Number; pass this result, not the
		/// property name, into SQL.
		/// </summary>
		public string FnAccountNumber(bool includeTableName = false)
		{ 
			var name = @"Account_Number";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnBillingAccountGUID(bool includeTableName = false)
		{ 
			var name = @"BillingAccountGUID";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// The returned name is only text; the column's Byte type lives on DTOBasic.FiscalMonth, so
		/// values read back through it must fit 0 to 255.
		/// </summary>
		public string FnFiscalMonth(bool includeTableName = false)
		{ 
			var name = @"Fiscal_Month";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnFiscalYear(bool includeTableName = false)
		{ 
			var name = @"Fiscal_Year";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnOrganizationGUID(bool includeTableName = false)
		{ 
			var name = @"OrganizationGUID";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnEquipmentServiceAssignedItemGUID(bool includeTableName = false)
		{ 
			var name = @"EquipmentServiceAssignedItemGUID";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnBilledHistoryGUID(bool includeTableName = false)
		{ 
			var name = @"BilledHistoryGUID";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// The four charge columns come in pairs, a charge and its Mission_Funded_ counterpart,
		/// each with its own name method.
		/// </summary>
		public string FnOneTimeCharge(bool includeTableName = false)
		{ 
			var name = @"One_Time_Charge";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnMissionFundedOneTimeCharge(bool includeTableName = false)
		{ 
			var name = @"Mission_Funded_One_Time_Charge";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnRecurringCharge(bool includeTableName = false)
		{ 
			var name = @"Recurring_Charge";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnMissionFundedRecurringCharge(bool includeTableName = false)
		{ 
			var name = @"Mission_Funded_Recurring_Charge";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// Returns "Bill_From_Date_For_Recurring_Charge", or
		/// "BilledInventoryDetail.Bill_From_Date_For_Recurring_Charge" when qualified.
		/// </summary>
		public string FnBillFromDateForRecurringCharge(bool includeTableName = false)
		{ 
			var name = @"Bill_From_Date_For_Recurring_Charge";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnBillToDateForRecurringCharge(bool includeTableName = false)
		{ 
			var name = @"Bill_To_Date_For_Recurring_Charge";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnEquipmentorServiceName(bool includeTableName = false)
		{ 
			var name = @"Equipment_or_Service_Name";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnEquipmentorServiceDescription(bool includeTableName = false)
		{ 
			var name = @"Equipment_or_Service_Description";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnPartName(bool includeTableName = false)
		{ 
			var name = @"Part_Name";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnEquipmentorServiceType(bool includeTableName = false)
		{ 
			var name = @"Equipment_or_Service_Type";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// Is_Service_Type keeps its Is_ prefix in the column name; the property drops the
		/// underscores, giving IsServiceType.
		/// </summary>
		public string FnIsServiceType(bool includeTableName = false)
		{ 
			var name = @"Is_Service_Type";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnInstallDate(bool includeTableName = false)
		{ 
			var name = @"Install_Date";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnSiteName(bool includeTableName = false)
		{ 
			var name = @"Site_Name";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnSiteCode(bool includeTableName = false)
		{ 
			var name = @"Site_Code";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// SiteGUID has no underscore in either spelling, unlike Site_Name and Site_Code beside it,
		/// so the column name cannot be inferred from the property name by one rule.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{ 
			var name = @"SiteGUID";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnSerialNumber(bool includeTableName = false)
		{ 
			var name = @"Serial_Number";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// FnQuantity(true) gives "BilledInventoryDetail.Quantity"; other views here also have a
		/// Quantity column, so qualify it in joins with them.
		/// </summary>
		public string FnQuantity(bool includeTableName = false)
		{ 
			var name = @"Quantity";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// Order_or_Trouble_Number and Alternate_Order_Number are distinct columns with separate
		/// methods.
		/// </summary>
		public string FnOrderorTroubleNumber(bool includeTableName = false)
		{ 
			var name = @"Order_or_Trouble_Number";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnAlternateOrderNumber(bool includeTableName = false)
		{ 
			var name = @"Alternate_Order_Number";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnBuildingName(bool includeTableName = false)
		{ 
			var name = @"Building_Name";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// The three organization columns, name, path and abbreviation, each get a method; only the
		/// name is returned, nothing here reads the path's contents.
		/// </summary>
		public string FnOrganizationName(bool includeTableName = false)
		{ 
			var name = @"Organization_Name";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnOrganizationPath(bool includeTableName = false)
		{ 
			var name = @"Organization_Path";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnOrganizationAbbreviation(bool includeTableName = false)
		{ 
			var name = @"Organization_Abbreviation";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnItemNumberorName(bool includeTableName = false)
		{ 
			var name = @"Item_Number_or_Name";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// Item_Type names the column behind the nullable Byte ItemType on DTOBasic.
		/// </summary>
		public string FnItemType(bool includeTableName = false)
		{ 
			var name = @"Item_Type";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// Two similar names for different columns: this returns TypeOfServiceGUID, the next
		/// returns Type_of_Service_ID; picking the wrong method yields the wrong column, not an
		/// error from this class.
		/// </summary>
		public string FnTypeOfServiceGUID(bool includeTableName = false)
		{ 
			var name = @"TypeOfServiceGUID";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnTypeofServiceID(bool includeTableName = false)
		{ 
			var name = @"Type_of_Service_ID";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		public string FnVendorName(bool includeTableName = false)
		{ 
			var name = @"Vendor_Name";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// Location is returned unqualified by default; in a join where another source also has a
		/// Location column, pass true.
		/// </summary>
		public string FnLocation(bool includeTableName = false)
		{ 
			var name = @"Location";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// Is_Automatic_Adjustment maps to a non-nullable bool, while Is_Charge_Reimbursable, named
		/// by the last method, maps to a nullable one.
		/// </summary>
		public string FnIsAutomaticAdjustment(bool includeTableName = false)
		{ 
			var name = @"Is_Automatic_Adjustment";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		/// <summary>
		/// Last of the 39 column methods; a column added to the view needs a new method in the same
		/// pattern before callers can name it through this class.
		/// </summary>
		public string FnIsChargeReimbursable(bool includeTableName = false)
		{ 
			var name = @"Is_Charge_Reimbursable";
			if(includeTableName)
				name = @"BilledInventoryDetail." + name;
			return name;
		}	
		#endregion
	}
}
