/*
 * Describes the GlobalSearchAuthorizationCode view for code that reads it. SchemaName returns the
 * view name and each of its 27 column names, optionally qualified with the view name. DTOBasic is
 * the row class whose 27 properties map onto the same columns through attributes, and Query binds
 * the shared CommonQuery base to DTOBasic and adds nothing of its own. Each column name appears
 * once in the SchemaName literals and again in two attributes per property, so a rename must be
 * made in all three places.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

// C#
/*
 * Name: GlobalSearchAuthorizationCode
 */
namespace Unique.DTO.View.GlobalSearchAuthorizationCode
{
	#region Schema Names

	/// <summary>
	/// The class has no state, so any instance returns the same strings; it hands out names and
	/// does not check them against the database.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "GlobalSearchAuthorizationCode";
		}
		/// <summary>
		/// Each getter returns the bare column by default. When includeTableName is true it returns
		/// "GlobalSearchAuthorizationCode." followed by the column, so FnGUID(true) gives
		/// "GlobalSearchAuthorizationCode.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string f = "GUID";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSolrCategory(bool includeTableName = false)
		{
			string f = "SolrCategory";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string f = "SwitchGUID";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		/// <summary>
		/// BillingAccountGUID, OrganizationGUID and SubscriberGUID name columns that DTOBasic types
		/// as Guid?. The names here say nothing about nullability; check DTOBasic for the type.
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false)
		{
			string f = "BillingAccountGUID";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string f = "OrganizationGUID";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string f = "SubscriberGUID";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnClassOfServiceGUID(bool includeTableName = false)
		{
			string f = "ClassOfServiceGUID";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnClassOfRestrictionGUID(bool includeTableName = false)
		{
			string f = "ClassOfRestrictionGUID";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		/// <summary>
		/// This text is SwitchCOSGuid with a lower-case "uid", unlike the GUID spelling of the
		/// neighbouring columns. The DTO attributes use the same spelling, so keep all the copies
		/// equal if any of them changes.
		/// </summary>
		public string FnSwitchCOSGuid(bool includeTableName = false)
		{
			string f = "SwitchCOSGuid";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSwitchCORGuid(bool includeTableName = false)
		{
			string f = "SwitchCORGuid";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		/// <summary>
		/// The column names carry PrimarySearchField_, SecondarySearchField_ or DateSearchField_
		/// prefixes, which the method and property names keep without the underscore.
		/// FnPrimarySearchFieldAuthorizationCode(true) yields
		/// "GlobalSearchAuthorizationCode.PrimarySearchField_Authorization_Code".
		/// </summary>
		public string FnPrimarySearchFieldAuthorizationCode(bool includeTableName = false)
		{
			string f = "PrimarySearchField_Authorization_Code";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldMonthsBeforeReuse(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Months_Before_Reuse";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnDateSearchFieldExpirationDate(bool includeTableName = false)
		{
			string f = "DateSearchField_Expiration_Date";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		/// <summary>
		/// The five Miscellaneous getters differ only in the trailing digit, 1 to 5.
		/// </summary>
		public string FnSecondarySearchFieldMiscellaneous1(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Miscellaneous_1";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldMiscellaneous2(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Miscellaneous_2";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldMiscellaneous3(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Miscellaneous_3";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldMiscellaneous4(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Miscellaneous_4";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldMiscellaneous5(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Miscellaneous_5";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		/// <summary>
		/// This returns the same column text as the GlobalSearchAS5300 getter of the same name;
		/// when qualified, the two differ only in the view prefix.
		/// </summary>
		public string FnSecondarySearchFieldSwitchName(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Switch_Name";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldAccountNumber(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Account_Number";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldOrganizationName(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Organization_Name";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldLastName(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Last_Name";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldFirstName(bool includeTableName = false)
		{
			string f = "SecondarySearchField_First_Name";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldClassOfServiceName(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Class_Of_Service_Name";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldClassOfRestrictionName(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Class_Of_Restriction_Name";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		/// <summary>
		/// Class_Of_Service and Class_Of_Service_Name are separate columns, and the same holds for
		/// restriction. Choose the getter with or without Name to match the column you want.
		/// </summary>
		public string FnSecondarySearchFieldClassOfService(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Class_Of_Service";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
		/// <summary>
		/// This getter pairs with the SecondarySearchFieldClassOfRestriction property at the end of
		/// DTOBasic.
		/// </summary>
		public string FnSecondarySearchFieldClassOfRestriction(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Class_Of_Restriction";
			if (includeTableName)
			{
				f = "GlobalSearchAuthorizationCode." + f;
			}
			return f;
		}
	}

	#endregion Schema Names


	#region DTO Class

	/// <summary>
	/// NPoco's TableName attribute and the TableOrView attribute both name the view. Each property
	/// again carries two Column attributes with identical text, fully qualified because both
	/// imported namespaces define Column. ExplicitColumns tells NPoco to map only properties marked
	/// with its Column attribute, so a property added without one is left out of its mapping.
	/// </summary>
	[System.Serializable]
	[TableOrView("GlobalSearchAuthorizationCode")]
	[TableName("GlobalSearchAuthorizationCode")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SolrCategory")]
		[Unique.Lib.NPoco.Column("SolrCategory")]
		public string SolrCategory { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public Guid? SwitchGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public Guid? BillingAccountGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public Guid? SubscriberGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceGUID")]
		[Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
		public Guid? ClassOfServiceGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionGUID")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
		public Guid? ClassOfRestrictionGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SwitchCOSGuid")]
		[Unique.Lib.NPoco.Column("SwitchCOSGuid")]
		public Guid? SwitchCOSGuid { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SwitchCORGuid")]
		[Unique.Lib.NPoco.Column("SwitchCORGuid")]
		public Guid? SwitchCORGuid { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_Authorization_Code")]
		[Unique.Lib.NPoco.Column("PrimarySearchField_Authorization_Code")]
		public string PrimarySearchFieldAuthorizationCode { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Months_Before_Reuse")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Months_Before_Reuse")]
		public int? SecondarySearchFieldMonthsBeforeReuse { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("DateSearchField_Expiration_Date")]
		[Unique.Lib.NPoco.Column("DateSearchField_Expiration_Date")]
		public DateTime? DateSearchFieldExpirationDate { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Miscellaneous_1")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Miscellaneous_1")]
		public string SecondarySearchFieldMiscellaneous1 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Miscellaneous_2")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Miscellaneous_2")]
		public string SecondarySearchFieldMiscellaneous2 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Miscellaneous_3")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Miscellaneous_3")]
		public string SecondarySearchFieldMiscellaneous3 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Miscellaneous_4")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Miscellaneous_4")]
		public string SecondarySearchFieldMiscellaneous4 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Miscellaneous_5")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Miscellaneous_5")]
		public string SecondarySearchFieldMiscellaneous5 { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Switch_Name")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Switch_Name")]
		public string SecondarySearchFieldSwitchName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Account_Number")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Account_Number")]
		public string SecondarySearchFieldAccountNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Organization_Name")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Organization_Name")]
		public string SecondarySearchFieldOrganizationName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Last_Name")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Last_Name")]
		public string SecondarySearchFieldLastName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_First_Name")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_First_Name")]
		public string SecondarySearchFieldFirstName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Class_Of_Service_Name")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Class_Of_Service_Name")]
		public string SecondarySearchFieldClassOfServiceName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Class_Of_Restriction_Name")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Class_Of_Restriction_Name")]
		public string SecondarySearchFieldClassOfRestrictionName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Class_Of_Service")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Class_Of_Service")]
		public string SecondarySearchFieldClassOfService { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Class_Of_Restriction")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Class_Of_Restriction")]
		public string SecondarySearchFieldClassOfRestriction { get; set; }

		/// <summary>
		/// MemberwiseClone copies each property value into a new object. Guid?, int? and DateTime?
		/// are value types and strings are immutable, so edits to the copy never reach the
		/// original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	#endregion DTO Class


	#region Multi Time Query

	/// <summary>
	/// Empty subclass that fixes CommonQuery's row type to DTOBasic; any query methods come from
	/// that base.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}

	#endregion Multi Time Query
}
