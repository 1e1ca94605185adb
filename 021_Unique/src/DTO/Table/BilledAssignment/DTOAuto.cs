using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BilledAssignment
{
        /// <summary>
        /// Contains static properties of database schema such as TableName, columns name
        /// </summary>
        public class SchemaDef
	{
		/// <summary>
		/// Each value must equal the database name exactly, because dynamic SQL is built from these
		/// strings. Being const, they are inlined into referencing assemblies, so a change needs
		/// those assemblies rebuilt.
		/// </summary>
		public const string TableOrViewName = "BilledAssignment";
		public const string FdGUID = "GUID";
		public const string FdParentGUID = "ParentGUID";
		/// <summary>
		/// The lowercase "or" appears in both the constant name and the value. It must stay exactly
		/// as the column is spelled.
		/// </summary>
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdItemType = "Item_Type";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdInstallDate = "Install_Date";
		public const string FdDeleteDate = "Delete_Date";
		public const string FdLastBilledDate = "Last_Billed_Date";
	}

	/// <summary>
	/// Contains db schema strings to be use on dynamic SQL building.<br />
	/// The var name of this class will be the actual query alias, you can change by your own liking, for example: Cls.SchemaName.XXXXXXXX = "NewTblName"
	/// </summary>
	public class SchemaName
	{
	   /// <summary>
		/// Table or view name
		/// </summary>
		/// <returns>Returns the table or view name: 'BilledAssignment'</returns>
		public string TableOrViewName()
		{
			// This always returns the SchemaDef table name. Every prefixed column string in this
			// class uses it.
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// BilledAssignment.GUID column string.  <br />
		/// Will return as GUID or BilledAssignment.GUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BilledAssignment.ParentGUID column string.  <br />
		/// Will return as ParentGUID or BilledAssignment.ParentGUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnParentGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdParentGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BilledAssignment.Item_Number_or_Name column string.  <br />
		/// Will return as Item_Number_or_Name or BilledAssignment.Item_Number_or_Name.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnItemNumberorName(bool includeTableName = false)
		{
			// FnItemNumberorName(true) gives "BilledAssignment.Item_Number_or_Name". The method
			// name keeps the constant's spelling.
			var fieldName = SchemaDef.FdItemNumberorName;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BilledAssignment.Item_Type column string.  <br />
		/// Will return as Item_Type or BilledAssignment.Item_Type.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnItemType(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdItemType;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BilledAssignment.BuildingGUID column string.  <br />
		/// Will return as BuildingGUID or BilledAssignment.BuildingGUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnBuildingGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdBuildingGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BilledAssignment.SiteGUID column string.  <br />
		/// Will return as SiteGUID or BilledAssignment.SiteGUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnSiteGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdSiteGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BilledAssignment.CustomerCodeGUID column string.  <br />
		/// Will return as CustomerCodeGUID or BilledAssignment.CustomerCodeGUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdCustomerCodeGUID;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BilledAssignment.Install_Date column string.  <br />
		/// Will return as Install_Date or BilledAssignment.Install_Date.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnInstallDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdInstallDate;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BilledAssignment.Delete_Date column string.  <br />
		/// Will return as Delete_Date or BilledAssignment.Delete_Date.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnDeleteDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdDeleteDate;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BilledAssignment.Last_Billed_Date column string.  <br />
		/// Will return as Last_Billed_Date or BilledAssignment.Last_Billed_Date.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnLastBilledDate(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdLastBilledDate;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}
	}
}
