using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.GlobalSearchRMGroup
{
	#region View SchemaDef
	/// <summary>
	/// Fields name in docs
	/// </summary>
	#endregion
	public class SchemaDef
	{
		#region View Name
		/// <summary>
		/// The View Name
		/// </summary>
		#endregion
		public const string TableOrViewName = "GlobalSearchRMGroup";

		#region View Columns
		/// <summary>
		/// Primary Key
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// [NVARCHAR(20), Nullable]
		/// </summary>
		public const string FdSolrCategory = "SolrCategory";
		/// <summary>
		/// [NVARCHAR(20), Nullable]
		/// </summary>
		public const string FdPrimarySearchFieldResourceManager = "PrimarySearchField_Resource_Manager";
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public const string FdSecondarySearchFieldJobTitle = "SecondarySearchField_Job_Title";
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public const string FdSecondarySearchFieldConsolidatedSubscribers = "SecondarySearchField_ConsolidatedSubscribers";

		#endregion

	}

	/// <summary>
	/// Builds column names for the GlobalSearchRMGroup view from SchemaDef. It holds no state, so
	/// one instance can serve any number of callers.
	/// </summary>
	public class SchemaName
	{
		#region Schema Name
		/// <summary>
		/// Table or View Name
		/// </summary>
		#endregion
		public string TableOrViewName()
		{
			// This must stay equal to SchemaDef.TableOrViewName. The DTO attributes use the
			// constant, while the qualified names below use this method, so renaming only one of
			// them would make mapping and hand-built column names disagree.
			return "GlobalSearchRMGroup";
		}
		#region SchemaName Columns
		/// <summary>
		/// Primary Key
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			// With includeTableName false the bare column is returned, e.g. "GUID". With true the
			// view name goes in front with a dot, giving "GlobalSearchRMGroup.GUID". No brackets
			// or quotes are added.
			string name = SchemaDef.FdGUID;
			if (includeTableName)
			{
				name = string.Format("{0}.{1}", TableOrViewName(), name);
			}
			return name;
		}
		/// <summary>
		/// [NVARCHAR(20), Nullable]
		/// </summary>
		public string FnSolrCategory(bool includeTableName = false)
		{
			string name = SchemaDef.FdSolrCategory;
			if (includeTableName)
			{
				name = string.Format("{0}.{1}", TableOrViewName(), name);
			}
			return name;
		}
		/// <summary>
		/// [NVARCHAR(20), Nullable]
		/// </summary>
		public string FnPrimarySearchFieldResourceManager(bool includeTableName = false)
		{
			// When qualified, this gives
			// "GlobalSearchRMGroup.PrimarySearchField_Resource_Manager".
			string name = SchemaDef.FdPrimarySearchFieldResourceManager;
			if (includeTableName)
			{
				name = string.Format("{0}.{1}", TableOrViewName(), name);
			}
			return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldJobTitle(bool includeTableName = false)
		{
			string name = SchemaDef.FdSecondarySearchFieldJobTitle;
			if (includeTableName)
			{
				name = string.Format("{0}.{1}", TableOrViewName(), name);
			}
			return name;
		}
		/// <summary>
		/// [NVARCHAR(1024), Nullable]
		/// </summary>
		public string FnSecondarySearchFieldConsolidatedSubscribers(bool includeTableName = false)
		{
			string name = SchemaDef.FdSecondarySearchFieldConsolidatedSubscribers;
			if (includeTableName)
			{
				name = string.Format("{0}.{1}", TableOrViewName(), name);
			}
			return name;
		}
		#endregion

	}

	#region View DTOBasic
	/// <summary>
	/// Collection set DTO field
	/// </summary>
	#endregion
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region Table Fields
		/// <summary>Primary Key</summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }
		/// <summary>[NVARCHAR(20), Nullable]</summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSolrCategory)]
		[Column(SchemaDef.FdSolrCategory)]
		public string SolrCategory { get; set; }
		/// <summary>[NVARCHAR(20), Nullable]</summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimarySearchFieldResourceManager)]
		[Column(SchemaDef.FdPrimarySearchFieldResourceManager)]
		public string PrimarySearchFieldResourceManager { get; set; }
		/// <summary>[NVARCHAR(1024), Nullable]</summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSecondarySearchFieldJobTitle)]
		[Column(SchemaDef.FdSecondarySearchFieldJobTitle)]
		public string SecondarySearchFieldJobTitle { get; set; }
		/// <summary>[NVARCHAR(1024), Nullable]</summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSecondarySearchFieldConsolidatedSubscribers)]
		[Column(SchemaDef.FdSecondarySearchFieldConsolidatedSubscribers)]
		public string SecondarySearchFieldConsolidatedSubscribers { get; set; }
		#endregion

		#region Copy
		/// <summary>
		/// Copy DTO defined (leave pointers point to old object)
		/// </summary>
		public DTOBasic Copy()
		{
			// This is the same shallow copy as in the other views. Every property is a Guid or a
			// string, so edits to the copy stay out of the original.
			return (DTOBasic)MemberwiseClone();
		}
		#endregion
	}
	#region View Query
	/// <summary>
	/// Query object for the View
	/// </summary>
	#endregion
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}
}
