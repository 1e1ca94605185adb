/*
 * Maps the IntercomGroupMember table, whose rows hold an Intercom_Address and a SetButtonGUID
 * alongside an IntercomGroupGUID. SchemaDef and SchemaName give its table and column names as
 * constants or as optionally table-qualified strings. DTOBasic carries one row through the
 * attributes that both mapping layers read, Compare tests two rows column by column, and
 * Query.GetHelper pairs the row type with SchemaName for building queries.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using System.ComponentModel.DataAnnotations.Schema;
using Unique.CoreBase.DTO;
using Unique.DTO.Table.IntercomGroupMember;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.IntercomGroupMember
{
	#region schema
	public class SchemaDef
	{
		public const string TableOrViewName = "IntercomGroupMember";
		public const string FdGUID = "GUID";
		public const string FdIntercomGroupGUID = "IntercomGroupGUID";
		public const string FdSetButtonGUID = "SetButtonGUID";
		/// <summary>
		/// The C# constant drops the underscore, but the stored column name is "Intercom_Address";
		/// code that builds SQL must use this value, not the property name IntercomAddress.
		/// </summary>
		public const string FdIntercomAddress = "Intercom_Address";
	}

	public class SchemaName
	{

		new public string TableOrViewName() { return "IntercomGroupMember"; }

		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID" ;
			if(includeTableName)
			{
				name = "IntercomGroupMember." + name;
			}
			return name;
		}

		public string FnIntercomGroupGUID(bool includeTableName = false)
		{
			string name = "IntercomGroupGUID" ;
			if(includeTableName)
			{
				name = "IntercomGroupMember." + name;
			}
			return name;
		}

		public string FnSetButtonGUID(bool includeTableName = false)
		{
			string name = "SetButtonGUID" ;
			if(includeTableName)
			{
				name = "IntercomGroupMember." + name;
			}
			return name;
		}

		public string FnIntercomAddress(bool includeTableName = false)
		{
			string name = "Intercom_Address" ;
			if(includeTableName)
			{
				name = "IntercomGroupMember." + name;
			}
			return name;
		}
	}

	#endregion schema

	[Serializable, TableOrView("IntercomGroupMember"), TableName("IntercomGroupMember")]
	[Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {

		#region primary key and calculated properties

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		#endregion primary key and calculated properties

		#region additional recognized columns

		/// <summary>
		/// Non-nullable Guid, so a row that never set it holds Guid.Empty rather than null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("IntercomGroupGUID"), Unique.Lib.NPoco.Column("IntercomGroupGUID")]
		public Guid IntercomGroupGUID { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("SetButtonGUID"), Unique.Lib.NPoco.Column("SetButtonGUID")]
		public Guid SetButtonGUID { get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Intercom_Address"), Unique.Lib.NPoco.Column("Intercom_Address")]
		public string IntercomAddress { get; set;}
		#endregion additional recognized columns

		/// <summary>
		/// MemberwiseClone makes a shallow copy; every field here is a Guid or an immutable string,
		/// so changing the copy's properties leaves the original untouched.
		/// </summary>
		new public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	public class Compare
	{
		/// <summary>
		/// Stops at the first differing column. String columns use C# string !=, an ordinal,
		/// case-sensitive comparison in which two nulls match; a null argument throws
		/// NullReferenceException.
		/// </summary>
		static public bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.IntercomGroupGUID != second.IntercomGroupGUID) return false;
			if(first.SetButtonGUID != second.SetButtonGUID) return false;
			if(first.IntercomAddress != second.IntercomAddress) return false;
	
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
