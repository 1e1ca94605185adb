using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.GlobalSearchCellPhone
{
	/// <summary>
	/// Column names of the GlobalSearchCellPhone view, for splicing into SQL text. Each value must
	/// match the view's column exactly, since nothing checks it before the query runs. These are
	/// const, so callers in other assemblies get the text baked in at build time; after changing a
	/// value, rebuild them too.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Same text as SchemaName.TableOrViewName() and the prefix hard-coded in every SchemaName
		/// method. Renaming the view means changing all of them together.
		/// </summary>
		public const string TableOrViewName = "GlobalSearchCellPhone";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdGUID);
		/// </summary>
		public const string FdGUID = "GUID";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSolrCategory);
		/// </summary>
		public const string FdSolrCategory = "SolrCategory";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdPrimarySearchFieldTelephoneNumber);
		/// </summary>
		public const string FdPrimarySearchFieldTelephoneNumber = "PrimarySearchField_Telephone_Number";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSiteGUID);
		/// </summary>
		public const string FdSiteGUID = "SiteGUID";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdCellPhoneTypeGUID);
		/// </summary>
		public const string FdCellPhoneTypeGUID = "CellPhoneTypeGUID";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldSimNumber);
		/// </summary>
		public const string FdSecondarySearchFieldSimNumber = "SecondarySearchField_Sim_Number";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdVendor);
		/// </summary>
		public const string FdVendor = "Vendor";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdServiceProvider);
		/// </summary>
		public const string FdServiceProvider = "Service_Provider";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldPublishingOption);
		/// </summary>
		public const string FdSecondarySearchFieldPublishingOption = "SecondarySearchField_Publishing_Option";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdOrganizationGUID);
		/// </summary>
		public const string FdOrganizationGUID = "OrganizationGUID";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSubscriberGUID);
		/// </summary>
		public const string FdSubscriberGUID = "SubscriberGUID";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldJobTitle);
		/// </summary>
		public const string FdSecondarySearchFieldJobTitle = "SecondarySearchField_Job_Title";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldOrderNumber);
		/// </summary>
		public const string FdSecondarySearchFieldOrderNumber = "SecondarySearchField_Order_Number";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldPurchaseOrderNumber);
		/// </summary>
		public const string FdSecondarySearchFieldPurchaseOrderNumber = "SecondarySearchField_Purchase_Order_Number";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc1);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc1 = "SecondarySearchField_Cell_Misc_1";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc2);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc2 = "SecondarySearchField_Cell_Misc_2";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc3);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc3 = "SecondarySearchField_Cell_Misc_3";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc4);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc4 = "SecondarySearchField_Cell_Misc_4";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc5);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc5 = "SecondarySearchField_Cell_Misc_5";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc6);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc6 = "SecondarySearchField_Cell_Misc_6";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc7);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc7 = "SecondarySearchField_Cell_Misc_7";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc8);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc8 = "SecondarySearchField_Cell_Misc_8";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc9);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc9 = "SecondarySearchField_Cell_Misc_9";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc10);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc10 = "SecondarySearchField_Cell_Misc_10";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc11);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc11 = "SecondarySearchField_Cell_Misc_11";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc12);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc12 = "SecondarySearchField_Cell_Misc_12";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc13);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc13 = "SecondarySearchField_Cell_Misc_13";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc14);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc14 = "SecondarySearchField_Cell_Misc_14";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellMisc15);
		/// </summary>
		public const string FdSecondarySearchFieldCellMisc15 = "SecondarySearchField_Cell_Misc_15";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdDateSearchFieldCellDate1);
		/// </summary>
		public const string FdDateSearchFieldCellDate1 = "DateSearchField_Cell_Date_1";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdDateSearchFieldCellDate2);
		/// </summary>
		public const string FdDateSearchFieldCellDate2 = "DateSearchField_Cell_Date_2";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdDateSearchFieldCellDate3);
		/// </summary>
		public const string FdDateSearchFieldCellDate3 = "DateSearchField_Cell_Date_3";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdDateSearchFieldCellDate4);
		/// </summary>
		public const string FdDateSearchFieldCellDate4 = "DateSearchField_Cell_Date_4";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdDateSearchFieldCellDate5);
		/// </summary>
		public const string FdDateSearchFieldCellDate5 = "DateSearchField_Cell_Date_5";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldSite);
		/// </summary>
		public const string FdSecondarySearchFieldSite = "SecondarySearchField_Site";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldOrganizationName);
		/// </summary>
		public const string FdSecondarySearchFieldOrganizationName = "SecondarySearchField_Organization_Name";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldFirstName);
		/// </summary>
		public const string FdSecondarySearchFieldFirstName = "SecondarySearchField_First_Name";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldLastName);
		/// </summary>
		public const string FdSecondarySearchFieldLastName = "SecondarySearchField_Last_Name";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldCellPhoneType);
		/// </summary>
		public const string FdSecondarySearchFieldCellPhoneType = "SecondarySearchField_Cell_Phone_Type";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldVendorName);
		/// </summary>
		public const string FdSecondarySearchFieldVendorName = "SecondarySearchField_Vendor_Name";

		/// <summary>
		/// Usage: in the sql query string, please add the field with following code: DAO.SqlSelect(sb, sb_Value, table, SchemaDef.FdSecondarySearchFieldServiceProviderName);
		/// </summary>
		public const string FdSecondarySearchFieldServiceProviderName = "SecondarySearchField_ServiceProvider_Name";
	}

	/// <summary>
	/// Instance counterpart of SchemaDef that can also return names qualified with the view name.
	/// The strings here are separate literals, not references to SchemaDef, so a column rename must
	/// be made in both classes or they drift apart.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Same value as SchemaDef.TableOrViewName, returned from a method instead of a constant.
		/// </summary>
		public string TableOrViewName()
		{
			return @"GlobalSearchCellPhone";
		}

		/// <summary>
		/// With the default false this returns "GUID"; with true it returns
		/// "GlobalSearchCellPhone.GUID". Use the qualified form when the query also reads another
		/// source with a GUID column, where the bare name would be ambiguous. Every other method in
		/// this class follows the same pattern.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var result = @"GUID";
			if (includeTableName == true)
			{
				// The prefix is joined with a bare dot and no identifier quoting. That only works
				// while view and column names hold just letters, digits and underscores. It
				// repeats the literal rather than calling TableOrViewName(), so a rename has to
				// touch each method.
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSolrCategory(bool includeTableName = false)
		{
			var result = @"SolrCategory";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		/// <summary>
		/// This is the only column with the PrimarySearchField prefix in this view; the descriptive
		/// ones use SecondarySearchField or DateSearchField. The prefix is part of the real column
		/// name, so it cannot be dropped when writing SQL by hand.
		/// </summary>
		public string FnPrimarySearchFieldTelephoneNumber(bool includeTableName = false)
		{
			var result = @"PrimarySearchField_Telephone_Number";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSiteGUID(bool includeTableName = false)
		{
			var result = @"SiteGUID";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnCellPhoneTypeGUID(bool includeTableName = false)
		{
			var result = @"CellPhoneTypeGUID";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldSimNumber(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Sim_Number";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		/// <summary>
		/// Vendor and Service_Provider are separate columns from SecondarySearchField_Vendor_Name
		/// and SecondarySearchField_ServiceProvider_Name further down. Choosing the wrong one of a
		/// pair still yields valid SQL, just against different data.
		/// </summary>
		public string FnVendor(bool includeTableName = false)
		{
			var result = @"Vendor";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		/// <summary>
		/// The column has an underscore ("Service_Provider") that the method name drops.
		/// </summary>
		public string FnServiceProvider(bool includeTableName = false)
		{
			var result = @"Service_Provider";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldPublishingOption(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Publishing_Option";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnOrganizationGUID(bool includeTableName = false)
		{
			var result = @"OrganizationGUID";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSubscriberGUID(bool includeTableName = false)
		{
			var result = @"SubscriberGUID";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldJobTitle(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Job_Title";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldOrderNumber(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Order_Number";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldPurchaseOrderNumber(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Purchase_Order_Number";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		/// <summary>
		/// The cell phone view numbers its misc columns 1 to 15, while the circuit view goes to 20.
		/// A loop or format string building these names must stop at 15 here, or it produces a
		/// column the view lacks.
		/// </summary>
		public string FnSecondarySearchFieldCellMisc1(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_1";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc2(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_2";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc3(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_3";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc4(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_4";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc5(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_5";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc6(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_6";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc7(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_7";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc8(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_8";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc9(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_9";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc10(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_10";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc11(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_11";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc12(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_12";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc13(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_13";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc14(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_14";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellMisc15(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Misc_15";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		/// <summary>
		/// Date columns run from 1 to 5 only and carry the DateSearchField prefix, not
		/// SecondarySearchField.
		/// </summary>
		public string FnDateSearchFieldCellDate1(bool includeTableName = false)
		{
			var result = @"DateSearchField_Cell_Date_1";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnDateSearchFieldCellDate2(bool includeTableName = false)
		{
			var result = @"DateSearchField_Cell_Date_2";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnDateSearchFieldCellDate3(bool includeTableName = false)
		{
			var result = @"DateSearchField_Cell_Date_3";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnDateSearchFieldCellDate4(bool includeTableName = false)
		{
			var result = @"DateSearchField_Cell_Date_4";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnDateSearchFieldCellDate5(bool includeTableName = false)
		{
			var result = @"DateSearchField_Cell_Date_5";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldSite(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Site";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldOrganizationName(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Organization_Name";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldFirstName(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_First_Name";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldLastName(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Last_Name";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldCellPhoneType(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Cell_Phone_Type";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		public string FnSecondarySearchFieldVendorName(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_Vendor_Name";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}

		/// <summary>
		/// Unlike the other multi-word names, "ServiceProvider" has no inner underscore: the column
		/// is SecondarySearchField_ServiceProvider_Name, not
		/// SecondarySearchField_Service_Provider_Name. Names cannot be derived mechanically from
		/// the method names.
		/// </summary>
		public string FnSecondarySearchFieldServiceProviderName(bool includeTableName = false)
		{
			var result = @"SecondarySearchField_ServiceProvider_Name";
			if (includeTableName == true)
			{
				result = @"GlobalSearchCellPhone." + result;
			}
			return result;
		}
	}
}
