/*
 * Describes the GlobalSearchAS5300 view in three ways. SchemaDef holds its name and ten column
 * names as constants; SchemaName returns the same names and can qualify them with the view name;
 * DTOBasic is the row class whose ten properties map onto those columns through attributes. Query
 * binds the shared CommonQuery base to DTOBasic and adds nothing of its own. Each column name is
 * written out separately in all three classes, so a rename must touch all three.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

// C#
/*
 * Name: GlobalSearchAS5300
 */
namespace Unique.DTO.View.GlobalSearchAS5300
{
	#region Schema Definition

	/// <summary>
	/// These constants sit outside any Fields region but work like the GeneralTaskSimpleList ones:
	/// const text that is copied into callers at compile time.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "GlobalSearchAS5300";
		public const string FdGUID = "GUID";
		public const string FdSolrCategory = "SolrCategory";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdSecondarySearchFieldSwitchName = "SecondarySearchField_Switch_Name";
		public const string FdPrimarySearchFieldUserDirectoryNumber = "PrimarySearchField_User_Directory_Number";
		public const string FdSecondarySearchFieldFirstName = "SecondarySearchField_First_Name";
		public const string FdSecondarySearchFieldLastName = "SecondarySearchField_Last_Name";
		public const string FdSecondarySearchFieldEMailAddress = "SecondarySearchField_EMail_Address";
		public const string FdSecondarySearchFieldDomain = "SecondarySearchField_Domain";
		public const string FdSecondarySearchFieldType = "SecondarySearchField_Type";
	}

	#endregion Schema Definition


	#region Schema Names

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "GlobalSearchAS5300";
		}
		/// <summary>
		/// With includeTableName true, FnGUID returns "GlobalSearchAS5300.GUID"; otherwise it
		/// returns just "GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string f = "GUID";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
		public string FnSolrCategory(bool includeTableName = false)
		{
			string f = "SolrCategory";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string f = "SwitchGUID";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldSwitchName(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Switch_Name";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
		/// <summary>
		/// FnPrimarySearchFieldUserDirectoryNumber(true) gives
		/// "GlobalSearchAS5300.PrimarySearchField_User_Directory_Number". The column name keeps the
		/// underscore after its prefix, while the method name drops it.
		/// </summary>
		public string FnPrimarySearchFieldUserDirectoryNumber(bool includeTableName = false)
		{
			string f = "PrimarySearchField_User_Directory_Number";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldFirstName(bool includeTableName = false)
		{
			string f = "SecondarySearchField_First_Name";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldLastName(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Last_Name";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldEMailAddress(bool includeTableName = false)
		{
			string f = "SecondarySearchField_EMail_Address";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldDomain(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Domain";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
		public string FnSecondarySearchFieldType(bool includeTableName = false)
		{
			string f = "SecondarySearchField_Type";
			if (includeTableName)
			{
				f = "GlobalSearchAS5300." + f;
			}
			return f;
		}
	}

	#endregion Schema Names


	#region DTO Class

	/// <summary>
	/// Each property carries two Column attributes, one from the Utilities reflection namespace and
	/// one from the NPoco namespace. They are written with full names because both namespaces are
	/// imported and both define Column. ExplicitColumns tells NPoco to map only properties that
	/// carry its Column attribute, so a new property without one is left out of its mapping.
	/// </summary>
	[System.Serializable]
	[TableOrView("GlobalSearchAS5300")]
	[TableName("GlobalSearchAS5300")]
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
		public Guid SwitchGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Switch_Name")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Switch_Name")]
		public string SecondarySearchFieldSwitchName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("PrimarySearchField_User_Directory_Number")]
		[Unique.Lib.NPoco.Column("PrimarySearchField_User_Directory_Number")]
		public string PrimarySearchFieldUserDirectoryNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_First_Name")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_First_Name")]
		public string SecondarySearchFieldFirstName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Last_Name")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Last_Name")]
		public string SecondarySearchFieldLastName { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_EMail_Address")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_EMail_Address")]
		public string SecondarySearchFieldEMailAddress { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Domain")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Domain")]
		public string SecondarySearchFieldDomain { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("SecondarySearchField_Type")]
		[Unique.Lib.NPoco.Column("SecondarySearchField_Type")]
		public string SecondarySearchFieldType { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property here is a Guid or an immutable
		/// string, so changing a property on the copy does not change the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}

	#endregion DTO Class


	#region Multi Time Query

	/// <summary>
	/// Empty subclass: all query behaviour comes from CommonQuery, with DTOBasic as its row type.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}

	#endregion Multi Time Query
}
