/*
 * Describes the GlobalSearchCisco view in three ways: SchemaDef holds its name and column names as
 * constants, SchemaName returns those names with optional view-name qualification, and DTOBasic is
 * a row object whose properties are tied to the columns through attributes that read the SchemaDef
 * constants. Because DTOBasic's attributes refer to SchemaDef rather than repeating literals, a
 * value changed there reaches the mapping directly, while SchemaName keeps its own copies and must
 * be edited separately. Query closes the generic CommonQuery over DTOBasic and adds no members of
 * its own.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.GlobalSearchCisco
{
	/// <summary>
	/// These constants are what DTOBasic passes to its Column attributes, which is possible only
	/// because they are const.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "GlobalSearchCisco";
		public const string FdGUID = "GUID";
		public const string FdSolrCategory = "SolrCategory";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdSecondarySearchFieldSwitchName = "SecondarySearchField_Switch_Name";
		/// <summary>
		/// The column carrying the PrimarySearchField prefix here is MAC_Address; the switch name
		/// sits among the secondary columns.
		/// </summary>
		public const string FdPrimarySearchFieldMACAddress = "PrimarySearchField_MAC_Address";
		public const string FdSecondarySearchFieldPhoneModel = "SecondarySearchField_Phone_Model";
		public const string FdSecondarySearchFieldPhoneTemplate = "SecondarySearchField_Phone_Template";
		public const string FdSecondarySearchFieldEndUser = "SecondarySearchField_End_User";
		public const string FdSecondarySearchFieldDirectoryNumbers = "SecondarySearchField_Directory_Numbers";

	}
	/// <summary>
	/// Each method returns the bare name by default, or "GlobalSearchCisco." plus the name when
	/// includeTableName is true; e.g. FnSwitchGUID(true) returns "GlobalSearchCisco.SwitchGUID".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "GlobalSearchCisco";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string name = "GUID";
			if(includeTableName){ name = "GlobalSearchCisco." + name; }
			return name;
		}
		public string FnSolrCategory(bool includeTableName = false)
		{
			string name = "SolrCategory";
			if(includeTableName){ name = "GlobalSearchCisco." + name; }
			return name;
		}
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string name = "SwitchGUID";
			if(includeTableName){ name = "GlobalSearchCisco." + name; }
			return name;
		}
		public string FnSecondarySearchFieldSwitchName(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Switch_Name";
			if(includeTableName){ name = "GlobalSearchCisco." + name; }
			return name;
		}
		public string FnPrimarySearchFieldMACAddress(bool includeTableName = false)
		{
			string name = "PrimarySearchField_MAC_Address";
			if(includeTableName){ name = "GlobalSearchCisco." + name; }
			return name;
		}
		public string FnSecondarySearchFieldPhoneModel(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Phone_Model";
			if(includeTableName){ name = "GlobalSearchCisco." + name; }
			return name;
		}
		public string FnSecondarySearchFieldPhoneTemplate(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Phone_Template";
			if(includeTableName){ name = "GlobalSearchCisco." + name; }
			return name;
		}
		public string FnSecondarySearchFieldEndUser(bool includeTableName = false)
		{
			string name = "SecondarySearchField_End_User";
			if(includeTableName){ name = "GlobalSearchCisco." + name; }
			return name;
		}
		public string FnSecondarySearchFieldDirectoryNumbers(bool includeTableName = false)
		{
			string name = "SecondarySearchField_Directory_Numbers";
			if(includeTableName){ name = "GlobalSearchCisco." + name; }
			return name;
		}
	}
	/// <summary>
	/// Each property carries two Column attributes, both given the same SchemaDef constant. The
	/// fully qualified attribute names are needed because both imported namespaces define a Column
	/// type, and the short name would be ambiguous. TableOrView and TableName get the literal view
	/// name rather than SchemaDef.TableOrViewName.
	/// </summary>
	[Serializable]
	[TableOrView("GlobalSearchCisco")]
	[TableName("GlobalSearchCisco")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		// Keys
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }
		// Non-Keys
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSolrCategory)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSolrCategory)]
		public String SolrCategory { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
		public Guid SwitchGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSecondarySearchFieldSwitchName)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldSwitchName)]
		public String SecondarySearchFieldSwitchName { get; set; }
		/// <summary>
		/// The C# property name drops the underscores; only the attribute value ties it to
		/// "PrimarySearchField_MAC_Address".
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPrimarySearchFieldMACAddress)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdPrimarySearchFieldMACAddress)]
		public String PrimarySearchFieldMACAddress { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSecondarySearchFieldPhoneModel)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldPhoneModel)]
		public String SecondarySearchFieldPhoneModel { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSecondarySearchFieldPhoneTemplate)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldPhoneTemplate)]
		public String SecondarySearchFieldPhoneTemplate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSecondarySearchFieldEndUser)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldEndUser)]
		public String SecondarySearchFieldEndUser { get; set; }
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSecondarySearchFieldDirectoryNumbers)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSecondarySearchFieldDirectoryNumbers)]
		public String SecondarySearchFieldDirectoryNumbers { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a Guid, which is a value type,
		/// or a string, which is immutable, so the copy shares no mutable state and setting a
		/// property on one never changes the other.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	/// <summary>
	/// Declares no members; everything comes from CommonQuery&lt;DTOBasic&gt;.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
