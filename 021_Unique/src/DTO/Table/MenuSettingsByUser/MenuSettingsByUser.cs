/*
 * Maps MenuSettingsByUser rows onto DTOBasic for NPoco: a GUID key, a UserGUID and six nullable
 * boolean display flags. SchemaDef gives the table and column names as constants, and SchemaName
 * returns them from methods, optionally prefixed with "MenuSettingsByUser.". The property
 * attributes repeat the same literal names, so renaming a column means changing all three places
 * together. DTOBasic can be duplicated with Copy.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.DTO.Table.MenuSettingsByUser
{

	public class SchemaDef
	{
		public const string TableOrViewName = "MenuSettingsByUser";
		public const string FdGUID = "GUID";
		public const string FdUserGUID = "UserGUID";
		public const string FdSystemMenusSelected = "SystemMenusSelected";
		public const string FdFavoriteMenusSelected = "FavoriteMenusSelected";
		public const string FdShowMenuButtons = "ShowMenuButtons";
		public const string FdShowDark = "ShowDark";
		public const string FdShowModern = "ShowModern";
		public const string FdCollapseMenus = "CollapseMenus";
	}

	/// <summary>
	/// Each method returns the bare column name, or with true the table-qualified form. For
	/// example, FnShowDark() gives "ShowDark" and FnShowDark(true) gives
	/// "MenuSettingsByUser.ShowDark".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "MenuSettingsByUser";
		}
		public string FnGUID(bool includeTableName = false)
		{
			string fName = "GUID";
			if (includeTableName) { fName = "MenuSettingsByUser." + fName; }
			return fName;
		}
		public string FnUserGUID(bool includeTableName = false)
		{
			string fName = "UserGUID";
			if (includeTableName) { fName = "MenuSettingsByUser." + fName; }
			return fName;
		}
		public string FnSystemMenusSelected(bool includeTableName = false)
		{
			string fName = "SystemMenusSelected";
			if (includeTableName) { fName = "MenuSettingsByUser." + fName; }
			return fName;
		}
		public string FnFavoriteMenusSelected(bool includeTableName = false)
		{
			string fName = "FavoriteMenusSelected";
			if (includeTableName) { fName = "MenuSettingsByUser." + fName; }
			return fName;
		}
		public string FnShowMenuButtons(bool includeTableName = false)
		{
			string fName = "ShowMenuButtons";
			if (includeTableName) { fName = "MenuSettingsByUser." + fName; }
			return fName;
		}
		public string FnShowDark(bool includeTableName = false)
		{
			string fName = "ShowDark";
			if (includeTableName) { fName = "MenuSettingsByUser." + fName; }
			return fName;
		}
		public string FnShowModern(bool includeTableName = false)
		{
			string fName = "ShowModern";
			if (includeTableName) { fName = "MenuSettingsByUser." + fName; }
			return fName;
		}
		public string FnCollapseMenus(bool includeTableName = false)
		{
			string fName = "CollapseMenus";
			if (includeTableName) { fName = "MenuSettingsByUser." + fName; }
			return fName;
		}
	}

	/// <summary>
	/// NPoco.PrimaryKey names GUID alone as the key, and ExplicitColumns maps only the eight
	/// properties tagged NPoco.Column.
	/// </summary>
	[System.Serializable]
	[TableOrView("MenuSettingsByUser")]
    [NPoco.TableName("MenuSettingsByUser")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public System.Guid GUID {get;set;}
		/// <summary>
		/// In this mapping UserGUID is an ordinary column, not part of the key.
		/// </summary>
		[Column("UserGUID")]
		[NPoco.Column("UserGUID")]
		public System.Guid UserGUID {get;set;}
		/// <summary>
		/// Each flag is bool?, so it has three states: true, false, and null. Reading .Value on a
		/// null flag throws InvalidOperationException, so callers that need a plain bool choose a
		/// default, for example ShowDark ?? false.
		/// </summary>
		[Column("SystemMenusSelected")]
		[NPoco.Column("SystemMenusSelected")]
		public bool? SystemMenusSelected {get;set;}
		[Column("FavoriteMenusSelected")]
		[NPoco.Column("FavoriteMenusSelected")]
		public bool? FavoriteMenusSelected {get;set;}
		[Column("ShowMenuButtons")]
		[NPoco.Column("ShowMenuButtons")]
		public bool? ShowMenuButtons {get;set;}
		[Column("ShowDark")]
		[NPoco.Column("ShowDark")]
		public bool? ShowDark {get;set;}
		[Column("ShowModern")]
		[NPoco.Column("ShowModern")]
		public bool? ShowModern {get;set;}
		[Column("CollapseMenus")]
		[NPoco.Column("CollapseMenus")]
		public bool? CollapseMenus {get;set;}

		/// <summary>
		/// Shallow copy with MemberwiseClone. Every property is a value type, so the copy and the
		/// original are independent.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
