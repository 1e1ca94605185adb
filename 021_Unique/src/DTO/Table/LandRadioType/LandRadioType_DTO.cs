/*
 * Maps the LandRadioType table, a GUID key plus one Radio_Type text column. SchemaDef gives the
 * names as constants and SchemaName as optionally table-qualified strings; DTOBasic holds a row,
 * Compare checks two rows for equal values, and Query.GetHelper returns a query helper typed on
 * DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.LandRadioType;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.LandRadioType
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "LandRadioType";
		public const string FdGUID = "GUID";
		public const string FdRadioType = "Radio_Type";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "LandRadioType"; }

		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID" ;
			if(includeTableName)
			{
				name = "LandRadioType." + name;
			}
			return name;
		}

		public string FnRadioType(bool includeTableName = false)
		{
			string name = "Radio_Type" ;
			if(includeTableName)
			{
				name = "LandRadioType." + name;
			}
			return name;
		}
	}

	#endregion schema

	/// <summary>
	/// Each column name appears in SchemaDef, in SchemaName and in both Column attributes of its
	/// property; nothing links these copies, so a rename must change all four.
	/// </summary>
	[Serializable, TableOrView("LandRadioType"), TableName("LandRadioType")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		#region primary key and calculated properties

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		#endregion primary key and calculated properties

		#region additional recognized columns

		[Unique.Utilities.DTO.Reflection.Column("Radio_Type"), Unique.Lib.NPoco.Column("Radio_Type")]
		public string RadioType { get; set;}
		#endregion additional recognized columns

		new public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	public class Compare
	{
		/// <summary>
		/// Matches only when both GUID and RadioType are equal; "Radio" and "radio" do not match,
		/// since string != is case-sensitive.
		/// </summary>
		static public bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.RadioType != second.RadioType) return false;
	
			return true;
		}
	}
	public class Query: CommonTableQuery<DTOBasic>
	{
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
	}
}
