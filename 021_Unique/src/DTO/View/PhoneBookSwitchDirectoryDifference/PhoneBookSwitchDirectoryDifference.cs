using System;
using Unique.Lib.NPoco;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DTOColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.PhoneBookSwitchDirectoryDifference
{
	#region Schema related code

	#region class SchemaDef
	/// <summary>
	/// Schema Definition
	/// </summary>
	public class SchemaDef
	{
		#region Table name
        /// <summary>
		/// Schema class FieldAttribute constructor args [Tablename]
		/// </summary>
		public const string TableOrViewName = "PhoneBookSwitchDirectoryDifference";

		#endregion
		#region Field attribute constructors
		/// <summary>
		/// Schema class FieldAttribute constructor args [FdGUID]
		/// </summary>
		public const string FdGUID = "GUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSiteGUID]
		/// </summary>
		public const string FdSiteGUID = "SiteGUID";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSite]
		/// </summary>
		public const string FdSite = "Site";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdTelephoneNumber]
		/// </summary>
		public const string FdTelephoneNumber = "Telephone_Number";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdFieldName]
		/// </summary>
		public const string FdFieldName = "Field_Name";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdPhoneBookFieldValue]
		/// </summary>
		public const string FdPhoneBookFieldValue = "Phone_Book_Field_Value";

		/// <summary>
		/// Schema class FieldAttribute constructor args [FdSwitchDirectoryFieldValue]
		/// </summary>
		public const string FdSwitchDirectoryFieldValue = "Switch_Directory_Field_Value";


		#endregion
	}
	#endregion

	#region class SchemaName

	/// <summary>
	/// Column-name helpers for PhoneBookSwitchDirectoryDifference. Every literal here is repeated
	/// in SchemaDef and in a [Column] attribute on DTOBasic. Renaming one without the others makes
	/// the helpers produce names the mapping no longer uses.
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "PhoneBookSwitchDirectoryDifference";
		}

		/// <summary>
		/// FnGUID(true) gives "PhoneBookSwitchDirectoryDifference.GUID". Qualify it in joins,
		/// because GUID is also a column of PortalBalanceCombined.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string fn = "GUID";
			return includeTableName ? "PhoneBookSwitchDirectoryDifference." + fn : fn;
		}
		/// <summary>
		/// SiteGUID maps to a nullable Guid on DTOBasic, so a filter built on this column must
		/// allow for rows that have no value.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			string fn = "SiteGUID";
			return includeTableName ? "PhoneBookSwitchDirectoryDifference." + fn : fn;
		}
		public string FnSite(bool includeTableName = false)
		{
			string fn = "Site";
			return includeTableName ? "PhoneBookSwitchDirectoryDifference." + fn : fn;
		}
		public string FnTelephoneNumber(bool includeTableName = false)
		{
			string fn = "Telephone_Number";
			return includeTableName ? "PhoneBookSwitchDirectoryDifference." + fn : fn;
		}
		/// <summary>
		/// Field_Name, Phone_Book_Field_Value and Switch_Directory_Field_Value all map to String
		/// properties, so any comparison of their values is a text comparison.
		/// </summary>
		public string FnFieldName(bool includeTableName = false)
		{
			string fn = "Field_Name";
			return includeTableName ? "PhoneBookSwitchDirectoryDifference." + fn : fn;
		}
		public string FnPhoneBookFieldValue(bool includeTableName = false)
		{
			string fn = "Phone_Book_Field_Value";
			return includeTableName ? "PhoneBookSwitchDirectoryDifference." + fn : fn;
		}
		public string FnSwitchDirectoryFieldValue(bool includeTableName = false)
		{
			string fn = "Switch_Directory_Field_Value";
			return includeTableName ? "PhoneBookSwitchDirectoryDifference." + fn : fn;
		}
	}
	#endregion
#pragma warning restore 1591

	#region class DTOBasic

	/// <summary>
	/// DTO for PhoneBookSwitchDirectoryDifference
	/// </summary>
	[Serializable]
	[TableOrView("PhoneBookSwitchDirectoryDifference")]
	[TableName("PhoneBookSwitchDirectoryDifference")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{	
		/// <summary>
		/// Attribute for column 'GUID'
		/// </summary>
		[Column("GUID")]
		[DTOColumn("GUID")]
		public Guid GUID { get; set; }
		
		/// <summary>
		/// Attribute for column 'SiteGUID'
		/// </summary>
		[Column("SiteGUID")]
		[DTOColumn("SiteGUID")]
		public Guid? SiteGUID { get; set; }
		
		/// <summary>
		/// Attribute for column 'Site'
		/// </summary>
		[Column("Site")]
		[DTOColumn("Site")]
		public String Site { get; set; }
		
		/// <summary>
		/// Attribute for column 'Telephone_Number'
		/// </summary>
		[Column("Telephone_Number")]
		[DTOColumn("Telephone_Number")]
		public String TelephoneNumber { get; set; }
		
		/// <summary>
		/// Attribute for column 'Field_Name'
		/// </summary>
		[Column("Field_Name")]
		[DTOColumn("Field_Name")]
		public String FieldName { get; set; }
		
		/// <summary>
		/// Attribute for column 'Phone_Book_Field_Value'
		/// </summary>
		[Column("Phone_Book_Field_Value")]
		[DTOColumn("Phone_Book_Field_Value")]
		public String PhoneBookFieldValue { get; set; }
		
		/// <summary>
		/// Attribute for column 'Switch_Directory_Field_Value'
		/// </summary>
		[Column("Switch_Directory_Field_Value")]
		[DTOColumn("Switch_Directory_Field_Value")]
		public String SwitchDirectoryFieldValue { get; set; }

		/// <summary>
		/// Shallow copy. The properties are a Guid, a nullable Guid and strings, so the clone
		/// shares nothing mutable with the source.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
	#endregion

	#region class Query

	/// <summary>
	/// Adds no members. It only binds CommonQuery to the DTOBasic in this namespace.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
	#endregion

#pragma warning restore 1591
#endregion
}
