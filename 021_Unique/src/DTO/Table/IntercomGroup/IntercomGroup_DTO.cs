/*
 * Names the IntercomGroup table and its four columns twice: SchemaDef holds them as constants that
 * can appear in attributes or switch labels, and SchemaName hands them out from instance methods
 * that can qualify each name with the table.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.IntercomGroup;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.IntercomGroup
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "IntercomGroup";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdIntercomName = "Intercom_Name";
		public const string FdDescription = "Description";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "IntercomGroup"; }

		/// <summary>
		/// Returns "GUID", or "IntercomGroup.GUID" when includeTableName is true; the prefixed form
		/// keeps the column unambiguous in a query that joins another table that also has a GUID
		/// column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID" ;
			if(includeTableName)
			{
				name = "IntercomGroup." + name;
			}
			return name;
		}

		public string FnSwitchGUID(bool includeTableName = false)
		{
			string name = "SwitchGUID" ;
			if(includeTableName)
			{
				name = "IntercomGroup." + name;
			}
			return name;
		}

		public string FnIntercomName(bool includeTableName = false)
		{
			string name = "Intercom_Name" ;
			if(includeTableName)
			{
				name = "IntercomGroup." + name;
			}
			return name;
		}

		public string FnDescription(bool includeTableName = false)
		{
			string name = "Description" ;
			if(includeTableName)
			{
				name = "IntercomGroup." + name;
			}
			return name;
		}
	}

	#endregion schema
}
