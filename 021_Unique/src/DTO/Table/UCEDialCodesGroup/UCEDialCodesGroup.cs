using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.UCEDialCodesGroup
{
	/// <summary>
	/// These constants must stay equal to the strings returned by SchemaName. A renamed column
	/// needs both places changed.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Table or view name
		/// </summary>
		public const string TableOrViewName = "UCE_DialCodesGroup";

		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdGUID = "GUID";
		///<summary>
		///This represent the database field name.
		///</summary>
		public const string FdDialCodesGroup = "Dial_Codes_Group";
	}

	public class SchemaName
	{
		///<summary>
		///This represent the database table or view name.
		///</summary>
		public string TableOrViewName()
		{
			return "UCE_DialCodesGroup";
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnGUID(bool includeTableName = false)
		{
			String fieldName = "GUID";

			if (includeTableName)
			{
				fieldName = "UCE_DialCodesGroup." + fieldName;
			}

			return fieldName;
		}

		///<summary>
		///This represent the database field name.
		///</summary>
		public string FnDialCodesGroup(bool includeTableName = false)
		{
			String fieldName = "Dial_Codes_Group";

			if (includeTableName)
			{
				fieldName = "UCE_DialCodesGroup." + fieldName;
			}

			return fieldName;
		}
	}
}
