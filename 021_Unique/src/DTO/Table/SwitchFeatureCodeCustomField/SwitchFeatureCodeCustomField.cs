/*
 * Describes the SwitchFeatureCodeCustomField table to the data layer in three forms: constant
 * column names, methods that return those names bare or prefixed with the table name, and a row
 * class whose attributes bind each property to its column. The row is keyed by the pair CodeGUID
 * and Decision_Field_Name, not by GUID. Compare checks two rows column by column, and Query hands
 * out an InstanceTableQuery typed on the row class and SchemaName.
 */
using System;
using Unique.Utilities.DTO;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//
//   DTO for table SwitchFeatureCodeCustomField
//
namespace Unique.DTO.Table.SwitchFeatureCodeCustomField
{
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchFeatureCodeCustomField";
		public const string FdGUID = "GUID";
		public const string FdCodeGUID = "CodeGUID";
		public const string FdDecisionFieldName = "Decision_Field_Name";
		public const string FdFieldHelp = "Field_Help";
		public const string FdAlwaysPickFromList = "Always_Pick_From_List";
		public const string FdDecisionValueType = "Decision_Value_Type";
		public const string FdPreferredSortOrder = "Preferred_Sort_Order";
	}

	/// <summary>
	/// The prefixed names are fixed literals, not built from TableOrViewName(), so renaming the
	/// table means editing every method here as well.
	/// </summary>
	public class SchemaName 
	{
		public string TableOrViewName() {
			return "SwitchFeatureCodeCustomField";
		}
		
		#region Property Name

		/// <summary>
		/// Example: FnGUID() returns "GUID" and FnGUID(true) returns
		/// "SwitchFeatureCodeCustomField.GUID"; each other Fn method follows the same pattern for
		/// its own column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string propertyName = "GUID";
			if( includeTableName )
			{
				propertyName = "SwitchFeatureCodeCustomField.GUID";
			}
			return propertyName;
		}
				
		public string FnCodeGUID(bool includeTableName = false)
		{
			string propertyName = "CodeGUID";
			if( includeTableName )
			{
				propertyName = "SwitchFeatureCodeCustomField.CodeGUID";
			}
			return propertyName;
		}
				
		public string FnDecisionFieldName(bool includeTableName = false)
		{
			string propertyName = "Decision_Field_Name";
			if( includeTableName )
			{
				propertyName = "SwitchFeatureCodeCustomField.Decision_Field_Name";
			}
			return propertyName;
		}
				
		public string FnFieldHelp(bool includeTableName = false)
		{
			string propertyName = "Field_Help";
			if( includeTableName )
			{
				propertyName = "SwitchFeatureCodeCustomField.Field_Help";
			}
			return propertyName;
		}
				
		public string FnAlwaysPickFromList(bool includeTableName = false)
		{
			string propertyName = "Always_Pick_From_List";
			if( includeTableName )
			{
				propertyName = "SwitchFeatureCodeCustomField.Always_Pick_From_List";
			}
			return propertyName;
		}
				
		public string FnDecisionValueType(bool includeTableName = false)
		{
			string propertyName = "Decision_Value_Type";
			if( includeTableName )
			{
				propertyName = "SwitchFeatureCodeCustomField.Decision_Value_Type";
			}
			return propertyName;
		}
				
		public string FnPreferredSortOrder(bool includeTableName = false)
		{
			string propertyName = "Preferred_Sort_Order";
			if( includeTableName )
			{
				propertyName = "SwitchFeatureCodeCustomField.Preferred_Sort_Order";
			}
			return propertyName;
		}
				
		#endregion
	}

    /// <summary>
    /// Each property carries two Column attributes, one from the Utilities reflection set and one
    /// from Unique.Lib.NPoco, naming the same column; with ExplicitColumns, a property that lacks a
    /// Column attribute is not mapped.
    /// </summary>
    [Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("SwitchFeatureCodeCustomField")]
	[Unique.Lib.NPoco.TableName("SwitchFeatureCodeCustomField")]
	[Unique.Lib.NPoco.PrimaryKey("CodeGUID,Decision_Field_Name")]
	[Unique.Lib.NPoco.ExplicitColumns]
    
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
	   
	    /// <summary>
	    /// GUID is read from its column but is not part of this table's primary key.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.Column("GUID")]
	    [Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; } 
	    
	    /// <summary>
	    /// CodeGUID and DecisionFieldName together form the key, matching the comma-separated
	    /// PrimaryKey list on the class, so one CodeGUID can appear in several rows as long as
	    /// their Decision_Field_Name values differ.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
	    [Unique.Utilities.DTO.Reflection.Column("CodeGUID")]
	    [Unique.Lib.NPoco.Column("CodeGUID")]
		public System.Guid CodeGUID { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
	    [Unique.Utilities.DTO.Reflection.Column("Decision_Field_Name")]
	    [Unique.Lib.NPoco.Column("Decision_Field_Name")]
		public string DecisionFieldName { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("Field_Help")]
	    [Unique.Lib.NPoco.Column("Field_Help")]
		public string FieldHelp { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("Always_Pick_From_List")]
	    [Unique.Lib.NPoco.Column("Always_Pick_From_List")]
		public System.Boolean AlwaysPickFromList { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("Decision_Value_Type")]
	    [Unique.Lib.NPoco.Column("Decision_Value_Type")]
		public byte? DecisionValueType { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("Preferred_Sort_Order")]
	    [Unique.Lib.NPoco.Column("Preferred_Sort_Order")]
		public int? PreferredSortOrder { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy; every property here is a value type or an
		/// immutable string, so later changes to the copy never reach the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	
	public class Compare
	{
		/// <summary>
		/// Returns false at the first differing column. Strings compare by value and
		/// case-sensitively, and a nullable column equals only the same value or null against null,
		/// so DecisionValueType null against 0 is a mismatch. A null argument throws
		/// NullReferenceException on the first comparison.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if( first.GUID != second.GUID) return false;   
			if( first.CodeGUID != second.CodeGUID) return false;   
			if( first.DecisionFieldName != second.DecisionFieldName) return false;   
			if( first.FieldHelp != second.FieldHelp) return false;   
			if( first.AlwaysPickFromList != second.AlwaysPickFromList) return false;   
			if( first.DecisionValueType != second.DecisionValueType) return false;   
			if( first.PreferredSortOrder != second.PreferredSortOrder) return false;   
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
