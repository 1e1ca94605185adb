/*
 * Describes the StandardSetTemplate table and its row type. SchemaDef and SchemaName give the
 * column names, as constants and as optionally table-qualified strings. DTOBasic carries one row,
 * and each of its properties is tagged by both the Unique reflection attributes and the NPoco
 * mapping attributes. Compare tests two rows field by field, and Query hands out a query helper
 * bound to DTOBasic and SchemaName. Every column string is repeated in the constant, the method
 * and both attributes, and nothing here ties them together, so a rename must touch each one.
 */
using System;

namespace Unique.DTO.Table.StandardSetTemplate
{
	 public class SchemaDef
	 {
        public const string TableOrViewName = "StandardSetTemplate";

		public const string FdGUID = "GUID";
		public const string FdSetTemplateName = "Set_Template_Name";
		public const string FdSwitchType = "Switch_Type";
		public const string FdSetTypeGUID = "SetTypeGUID";
		public const string FdSetChangeBehavior = "Set_Change_Behavior";
		public const string FdDisabled = "Disabled";
	 }

	// Must use a centralized declaration of the schema below in the application layer in DAO, etc, to
	// ensure usages of the signatures of AddDTO etc are in sync with the intended schema
	public class SchemaName
	{
		public string TableOrViewName()  { return "StandardSetTemplate"; }

		/// <summary>
		/// Returns "StandardSetTemplate.GUID" when includeTableName is true and "GUID" otherwise;
		/// each Fn method below follows the same pattern.
		/// </summary>
		public string FnGUID(bool includeTableName = false)  
		{ 
			string ret = "GUID";

			if (includeTableName)
			{
				ret = "StandardSetTemplate" + "." + ret;
			}

			return ret;
		}
		public string FnSetTemplateName(bool includeTableName = false)  
		{ 
			string ret = "Set_Template_Name";

			if (includeTableName)
			{
				ret = "StandardSetTemplate" + "." + ret;
			}

			return ret;
		}
		public string FnSwitchType(bool includeTableName = false)  
		{ 
			string ret = "Switch_Type";

			if (includeTableName)
			{
				ret = "StandardSetTemplate" + "." + ret;
			}

			return ret;
		}
		public string FnSetTypeGUID(bool includeTableName = false)  
		{ 
			string ret = "SetTypeGUID";

			if (includeTableName)
			{
				ret = "StandardSetTemplate" + "." + ret;
			}

			return ret;
		}
		public string FnSetChangeBehavior(bool includeTableName = false)  
		{ 
			string ret = "Set_Change_Behavior";

			if (includeTableName)
			{
				ret = "StandardSetTemplate" + "." + ret;
			}

			return ret;
		}
		public string FnDisabled(bool includeTableName = false)  
		{ 
			string ret = "Disabled";

			if (includeTableName)
			{
				ret = "StandardSetTemplate" + "." + ret;
			}

			return ret;
		}
	}

	/// <summary>
	/// ExplicitColumns restricts NPoco mapping to properties that carry an NPoco Column attribute.
	/// The NPoco PrimaryKey names GUID, which matches the reflection PrimaryKey placed on that
	/// property.
	/// </summary>
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("StandardSetTemplate")]
	[Unique.Lib.NPoco.TableName("StandardSetTemplate")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID") ] 
		[Unique.Lib.NPoco.Column("GUID")] 
		public Guid GUID
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Set_Template_Name") ] 
		[Unique.Lib.NPoco.Column("Set_Template_Name") ] 
		public string SetTemplateName
		{
			get;
			set;
		}

		/// <summary>
		/// Stored as a byte, so it holds only values from 0 to 255; the same holds for
		/// SetChangeBehavior.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Switch_Type") ] 
		[Unique.Lib.NPoco.Column("Switch_Type")] 
		public byte SwitchType
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("SetTypeGUID") ] 
		[Unique.Lib.NPoco.Column("SetTypeGUID")] 
		public Guid SetTypeGUID
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Set_Change_Behavior") ] 
		[Unique.Lib.NPoco.Column("Set_Change_Behavior")] 
		public byte SetChangeBehavior
		{
			get;
			set;
		}

		[Unique.Utilities.DTO.Reflection.Column("Disabled") ] 
		[Unique.Lib.NPoco.Column("Disabled")] 
		public bool Disabled
		{
			get;
			set;
		}

		#region Copy

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a value type or an immutable
		/// string, so setting a property on the copy never alters the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		#endregion


	}

	public class Compare
	{
		/// <summary>
		/// Returns false at the first property that differs and true only when all six agree.
		/// Strings use ordinal, case-sensitive equality, so null and "" count as different. A null
		/// argument throws NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
    		if (first.GUID != second.GUID) return false;
    		if (first.SetTemplateName != second.SetTemplateName) return false;
    		if (first.SwitchType != second.SwitchType) return false;
    		if (first.SetTypeGUID != second.SetTypeGUID) return false;
    		if (first.SetChangeBehavior != second.SetChangeBehavior) return false;
    		if (first.Disabled != second.Disabled) return false;

    		return true;
		}
	}

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new helper on every call, typed with DTOBasic as the row and SchemaName as the
        /// source of column names.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
