/*
 * Describes the SwitchSettingDefinition table to the data layer. SchemaDef and SchemaName give its
 * table and column names, and DTOBasic carries one row, with attributes binding each property to
 * its column. Compare tests two rows for equal values, and Query supplies an InstanceTableQuery
 * over DTOBasic and SchemaName. Rows are identified by the combination of Setting_Category,
 * Setting_Name and Setting_Type rather than by GUID.
 */
using System;
using Unique.Utilities.DTO;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//
//   DTO for table SwitchSettingDefinition
//
namespace Unique.DTO.Table.SwitchSettingDefinition
{
	public class SchemaDef
	{
		/// <summary>
		/// Field names drop the underscores of the column values; for example, FdSettingCategory
		/// holds "Setting_Category". Code that builds SQL from these must use the value, since the
		/// field and property names differ from the column names.
		/// </summary>
		public const string TableOrViewName = "SwitchSettingDefinition";
		public const string FdGUID = "GUID";
		public const string FdSettingType = "Setting_Type";
		public const string FdSettingCategory = "Setting_Category";
		public const string FdSettingName = "Setting_Name";
		public const string FdSwitchType = "Switch_Type";
		public const string FdDataType = "Data_Type";
		public const string FdDescription = "Description";
		public const string FdHelp = "Help";
	}

	/// <summary>
	/// Each Fn method returns its column name, or that name prefixed with
	/// "SwitchSettingDefinition." when includeTableName is true; for example, FnDataType(true)
	/// gives "SwitchSettingDefinition.Data_Type". The prefixes are literal strings, separate from
	/// TableOrViewName().
	/// </summary>
	public class SchemaName 
	{
		public string TableOrViewName() {
			return "SwitchSettingDefinition";
		}
		
		#region Property Name

		public string FnGUID(bool includeTableName = false)
		{
			string propertyName = "GUID";
			if( includeTableName )
			{
				propertyName = "SwitchSettingDefinition.GUID";
			}
			return propertyName;
		}
				
		public string FnSettingType(bool includeTableName = false)
		{
			string propertyName = "Setting_Type";
			if( includeTableName )
			{
				propertyName = "SwitchSettingDefinition.Setting_Type";
			}
			return propertyName;
		}
				
		public string FnSettingCategory(bool includeTableName = false)
		{
			string propertyName = "Setting_Category";
			if( includeTableName )
			{
				propertyName = "SwitchSettingDefinition.Setting_Category";
			}
			return propertyName;
		}
				
		public string FnSettingName(bool includeTableName = false)
		{
			string propertyName = "Setting_Name";
			if( includeTableName )
			{
				propertyName = "SwitchSettingDefinition.Setting_Name";
			}
			return propertyName;
		}
				
		public string FnSwitchType(bool includeTableName = false)
		{
			string propertyName = "Switch_Type";
			if( includeTableName )
			{
				propertyName = "SwitchSettingDefinition.Switch_Type";
			}
			return propertyName;
		}
				
		public string FnDataType(bool includeTableName = false)
		{
			string propertyName = "Data_Type";
			if( includeTableName )
			{
				propertyName = "SwitchSettingDefinition.Data_Type";
			}
			return propertyName;
		}
				
		public string FnDescription(bool includeTableName = false)
		{
			string propertyName = "Description";
			if( includeTableName )
			{
				propertyName = "SwitchSettingDefinition.Description";
			}
			return propertyName;
		}
				
		public string FnHelp(bool includeTableName = false)
		{
			string propertyName = "Help";
			if( includeTableName )
			{
				propertyName = "SwitchSettingDefinition.Help";
			}
			return propertyName;
		}
				
		#endregion
	}

    /// <summary>
    /// The class-level key lists Setting_Category, Setting_Name and Setting_Type in that order,
    /// while the properties marked PrimaryKey appear as type, category, name; GUID is mapped but is
    /// not part of the key, so one category, name and type triple identifies a row.
    /// </summary>
    [Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("SwitchSettingDefinition")]
	[Unique.Lib.NPoco.TableName("SwitchSettingDefinition")]
	[Unique.Lib.NPoco.PrimaryKey("Setting_Category,Setting_Name,Setting_Type")]
	[Unique.Lib.NPoco.ExplicitColumns]
    
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
	   
	    [Unique.Utilities.DTO.Reflection.Column("GUID")]
	    [Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; } 
	    
	    /// <summary>
	    /// SettingType is a non-nullable byte, so a new object already carries the key value 0 for
	    /// it.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
	    [Unique.Utilities.DTO.Reflection.Column("Setting_Type")]
	    [Unique.Lib.NPoco.Column("Setting_Type")]
		public byte SettingType { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
	    [Unique.Utilities.DTO.Reflection.Column("Setting_Category")]
	    [Unique.Lib.NPoco.Column("Setting_Category")]
		public string SettingCategory { get; set; } 
	    
	    /// <summary>
	    /// SettingCategory and SettingName are strings and stay null until set, even though both
	    /// are key columns.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
	    [Unique.Utilities.DTO.Reflection.Column("Setting_Name")]
	    [Unique.Lib.NPoco.Column("Setting_Name")]
		public string SettingName { get; set; } 
	    
	    /// <summary>
	    /// SwitchType is nullable, unlike SettingType, and stays null when unset.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.Column("Switch_Type")]
	    [Unique.Lib.NPoco.Column("Switch_Type")]
		public byte? SwitchType { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("Data_Type")]
	    [Unique.Lib.NPoco.Column("Data_Type")]
		public string DataType { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("Description")]
	    [Unique.Lib.NPoco.Column("Description")]
		public string Description { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("Help")]
	    [Unique.Lib.NPoco.Column("Help")]
		public string Help { get; set; }

		/// <summary>
		/// The shallow clone fully separates the copy, because every property is a value type, a
		/// nullable value or a string, none of which can be changed in place.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	
	public class Compare
	{
		/// <summary>
		/// Checks every property, key and non-key, and returns false at the first difference.
		/// String comparison is ordinal and case-sensitive, so names differing only in letter case
		/// do not match, and SwitchType null against 0 is a mismatch.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if( first.GUID != second.GUID) return false;   
			if( first.SettingType != second.SettingType) return false;   
			if( first.SettingCategory != second.SettingCategory) return false;   
			if( first.SettingName != second.SettingName) return false;   
			if( first.SwitchType != second.SwitchType) return false;   
			if( first.DataType != second.DataType) return false;   
			if( first.Description != second.Description) return false;   
			if( first.Help != second.Help) return false;   
			return true;
		}
	}

    public class Query
        : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Return the InstanceTableQuery instance so you can access to methods to create C2Table, ... etc.
        /// </summary>
        /// <returns></returns>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
