using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.AutoNumberPeerAssociation
{
	public partial class SchemaDef
	{
		/// <summary>
		/// AutoNumberPeerAssociation{AUTO_NUMBER_PEER_ASSOCIATION}
		/// </summary>
		public const string TableOrViewName = "AutoNumberPeerAssociation";
		/// <summary>
		/// FdFromComponent
		/// </summary>
		public const string FdFromComponent = "From_Component";
		/// <summary>
		/// FdToComponent
		/// </summary>
		public const string FdToComponent = "To_Component";
	}

	public class SchemaName
	{
		/// <summary>
		/// Get Name String For Table Or View
		/// </summary>
		/// <returns></returns>
		public string TableOrViewName()
		{
			return "AutoNumberPeerAssociation";
		}
		/// <summary>
		/// Get Field Name String For FromComponent
		/// </summary>
		/// <returns></returns>
		public string FnFromComponent(bool includeTableName = false)
		{
			string colName = "From_Component";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
		/// <summary>
		/// Get Field Name String For ToComponent
		/// </summary>
		/// <returns></returns>
		public string FnToComponent(bool includeTableName = false)
		{
			string colName = "To_Component";
			if(includeTableName)
			{
				colName = this.TableOrViewName() + "." + colName;
			}
			return colName;
		}
	}


	/// <summary>
	/// The key is the pair From_Component and To_Component, given as one comma-separated string.
	/// There is no GUID column, so this record does not implement GUIDField.
	/// </summary>
	[Serializable]
	[TableOrView("AutoNumberPeerAssociation")]
	[Lib.NPoco.TableName("AutoNumberPeerAssociation")]
	[Lib.NPoco.PrimaryKey("From_Component,To_Component")]
	[Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{

		#region Persistent Properties : AutoNumberPeerAssociation

		/// <summary>
		///  FromComponent
		/// </summary>
		[Column("From_Component"), PrimaryKey]
		[Unique.Lib.NPoco.Column("From_Component")]
		public int FromComponent
		{
			 get;
			 set;
		}

		/// <summary>
		///  ToComponent
		/// </summary>
		[Column("To_Component"), PrimaryKey]
		[Unique.Lib.NPoco.Column("To_Component")]
		public int ToComponent
		{
			 get;
			 set;
		}

		#endregion

		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	public partial class Compare
	{
		/// <summary>
		/// Only the two key columns are compared, so a match means the same row. Direction counts:
		/// From 1 To 2 does not match From 2 To 1.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.FromComponent != second.FromComponent) return false;
			if(first.ToComponent != second.ToComponent) return false;
			return true;
		}
	}

	public partial class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Get TableHelper, Easier to retrieve partial columns
		/// </summary>
		/// <returns></returns>
		public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			// Returns a new helper on each call, tied to this table's SchemaName.
			return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
		}

	}
}
