/*
 * Holds the name of the EquipmentServiceAssignedList view and the names of its columns as
 * compile-time string constants. Callers can build queries or look up columns without retyping the
 * literals. Nothing here runs or keeps state; the class only carries values.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using U = Unique.Utilities;
using u = Unique.Utilities;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using System.Linq.Expressions;


namespace Unique.DTO.View.EquipmentServiceAssignedList
{
				/// <summary>
				/// Every member is a const, so its value is copied into each calling assembly at
				/// build time. After renaming a column here, assemblies that use the constant must
				/// be rebuilt, or they keep the old name.
				/// </summary>
				public class SchemaDef
				{

					#region Table/View Name

					public const string TableOrViewName = "EquipmentServiceAssignedList";

					#endregion

					#region Field Name

					/// <summary>
					/// Each Fd constant maps a property-style name to the exact column name in the
					/// view. The column name often keeps underscores that the constant name drops:
					/// FdEquipmentorServiceName gives Equipment_or_Service_Name.
					/// </summary>
					public const string FdGUID = "GUID";		
					public const string FdOrganizationGUID = "OrganizationGUID";		
					public const string FdEquipmentServiceAssignedItemGUID = "EquipmentServiceAssignedItemGUID";		
					public const string FdBilledHistoryGUID = "BilledHistoryGUID";		
					public const string FdNonMissionFundedCharge = "NonMissionFundedCharge";		
					public const string FdMissionFundedCharge = "MissionFundedCharge";		
					public const string FdIsAutomaticAdjustment = "Is_Automatic_Adjustment";		
					public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";		
					public const string FdEquipmentorServiceDescription = "Equipment_or_Service_Description";		
					public const string FdPartName = "Part_Name";		
					public const string FdEquipmentorServiceType = "Equipment_or_Service_Type";		
					public const string FdIsServiceType = "Is_Service_Type";		
					public const string FdInstallDate = "Install_Date";		
					public const string FdSiteName = "Site_Name";		
					public const string FdSiteCode = "Site_Code";		
					public const string FdSiteGUID = "SiteGUID";		
					public const string FdSerialNumber = "Serial_Number";		
					public const string FdQuantity = "Quantity";		
					public const string FdOrderorTroubleNumber = "Order_or_Trouble_Number";		
					public const string FdBuildingName = "Building_Name";		
					public const string FdOrganization = "Organization";		
					public const string FdOrganizationPath = "Organization_Path";		
					public const string FdOrganizationAbbreviation = "Organization_Abbreviation";		
					public const string FdItemNumberorName = "Item_Number_or_Name";		
					public const string FdItemType = "Item_Type";		
					public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";		
					public const string FdIsChargeReimbursable = "Is_Charge_Reimbursable";		
					public const string FdTypeofServiceID = "Type_of_Service_ID";		
					public const string FdVendorName = "Vendor_Name";		
					public const string FdLocation = "Location";		
					/// <summary>
					/// The IsRecurring column has no underscore, unlike Is_Charge_Reimbursable and
					/// Is_Service_Type, so the value has to be copied exactly as the view spells
					/// it.
					/// </summary>
					public const string FdIsRecurring = "IsRecurring";		
					public const string FdBillingAccountGUID = "BillingAccountGUID";		
					public const string FdAccountNumber = "Account_Number";	
					#endregion

				}

}
