/*
 * Maps rows of CiscoAccountingView into plain objects and supplies the column names used to
 * address them. SchemaDef holds each name once as a constant. SchemaName hands those names out
 * through methods, either bare or prefixed with the table or view name. DTOBasic is the row shape,
 * and its properties point at the same constants through two column attributes, so both mappers
 * agree on names. Copy gives a detached duplicate of a row.
 */
using System;

using Unique.CoreBase.Root;
using Unique.Lib.NPoco;
using Unique.Meta;
using Unique.Utilities.DTO.Reflection;

using EN = Unique.DTO.View.CiscoAccountingView;




namespace Unique.DTO.View.CiscoAccountingView
{
	/// <summary>
	/// Single source for every name here: the table or view name plus one constant per column, all
	/// read by SchemaName and by the attributes on DTOBasic. These are const, so their values are
	/// compiled into every assembly that reads them; renaming a column means rebuilding those
	/// callers too.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This is also the prefix that every qualified name from SchemaName starts with.
		/// </summary>
		public const string							TableOrViewName	= "CiscoAccountingView";
		public const string							FdGUID			= "GUID";
		public const string							FdDirectoryNumber	= "Directory_Number";
		public const string							FdOrganizationName	= "Organization_Name";
		public const string							FdAccountNumber	= "Account_Number";
		public const string							FdSite			= "Site";
		public const string							FdBillingStartDate	= "Billing_Start_Date";
		public const string							FdBillingEndDate	= "Billing_End_Date";
		public const string							FdSwitchName	= "Switch_Name";
		public const string							FdMACAddress	= "MAC_Address";
		public const string							FdPhoneModel	= "Phone_Model";
		public const string							FdPhoneTemplate	= "Phone_Template";
		public const string							FdEndUser		= "End_User";
		public const string							FdButtonNumber	= "Button_Number";
	}


	/// <summary>
	/// Stateless helper with no fields. Each Fn method follows one pattern: it starts from its
	/// SchemaDef constant and prepends the table or view name plus a dot only when asked.
	/// </summary>
	public class SchemaName
	{
		public string								TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// With the default false the bare name comes back, here "GUID". With true it becomes
		/// "CiscoAccountingView.GUID", which tells it apart when several sources in one statement
		/// share that column name.
		/// </summary>
		public string								FnGUID(bool includeTableName = false)
		{
			string									result = SchemaDef.FdGUID;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnDirectoryNumber(bool includeTableName = false)
		{
			string									result = SchemaDef.FdDirectoryNumber;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnOrganizationName(bool includeTableName = false)
		{
			string									result = SchemaDef.FdOrganizationName;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnAccountNumber(bool includeTableName = false)
		{
			string									result = SchemaDef.FdAccountNumber;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnSite(bool includeTableName = false)
		{
			string									result = SchemaDef.FdSite;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		/// <summary>
		/// Example: FnBillingStartDate(true) joins "CiscoAccountingView", "." and
		/// "Billing_Start_Date" into "CiscoAccountingView.Billing_Start_Date". No quoting or
		/// bracketing is added to either part.
		/// </summary>
		public string								FnBillingStartDate(bool includeTableName = false)
		{
			string									result = SchemaDef.FdBillingStartDate;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnBillingEndDate(bool includeTableName = false)
		{
			string									result = SchemaDef.FdBillingEndDate;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnSwitchName(bool includeTableName = false)
		{
			string									result = SchemaDef.FdSwitchName;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnMACAddress(bool includeTableName = false)
		{
			string									result = SchemaDef.FdMACAddress;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnPhoneModel(bool includeTableName = false)
		{
			string									result = SchemaDef.FdPhoneModel;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnPhoneTemplate(bool includeTableName = false)
		{
			string									result = SchemaDef.FdPhoneTemplate;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnEndUser(bool includeTableName = false)
		{
			string									result = SchemaDef.FdEndUser;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnButtonNumber(bool includeTableName = false)
		{
			string									result = SchemaDef.FdButtonNumber;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
	}
}



namespace Unique.DTO.View.CiscoAccountingView
{
	#region Basic



	/// <summary>
	/// Row object for the table or view named by SchemaDef. Under NPoco's convention,
	/// ExplicitColumns maps only properties marked with a Column attribute, so a new property
	/// without one is skipped by that mapper. Serializable lets serializers that require the
	/// attribute handle instances.
	/// </summary>
	[Serializable()]
	[TableOrView(SchemaDef.TableOrViewName),
	TableName(SchemaDef.TableOrViewName),
	ExplicitColumns]
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Each property carries two column attributes naming the same SchemaDef constant, one read
		/// by the reflection utilities and one by NPoco. Keep both in step when changing a column,
		/// or the two paths would read different columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid									GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdDirectoryNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
		public string								DirectoryNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdOrganizationName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]
		public string								OrganizationName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAccountNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]
		public string								AccountNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSite)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSite)]
		public string								Site { get; set; }
		/// <summary>
		/// The billing dates are nullable, so a row may leave either end of the period empty; a new
		/// instance starts with both null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingStartDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingStartDate)]
		public DateTime?							BillingStartDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingEndDate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingEndDate)]
		public DateTime?							BillingEndDate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchName)]
		public string								SwitchName { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdMACAddress)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdMACAddress)]
		public string								MACAddress { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPhoneModel)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPhoneModel)]
		public string								PhoneModel { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdPhoneTemplate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPhoneTemplate)]
		public string								PhoneTemplate { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdEndUser)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdEndUser)]
		public string								EndUser { get; set; }
		/// <summary>
		/// ButtonNumber is a plain int rather than nullable, so a freshly constructed instance
		/// holds 0 here.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdButtonNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]
		public int									ButtonNumber { get; set; }


		#region Various copy constructors and copy functions

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a value type or a string that
		/// cannot be changed in place, so setting a property on the copy leaves the original
		/// unchanged.
		/// </summary>
		public DTOBasic								Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		#endregion Various copy constructors and copy functions
	}



	#endregion
}
