/*
 * Binds the SwitchScriptTableAssoc table, keyed by GUID, to DTOBasic, and exposes its four column
 * names both as SchemaDef constants and as SchemaName methods that can add the table prefix.
 * Compare decides whether two rows hold identical values, and Query returns an InstanceTableQuery
 * over DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//
//   DTO for table SwitchScriptTableAssoc
//
namespace Unique.DTO.Table.SwitchScriptTableAssoc
{
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchScriptTableAssoc";
		public const string FdGUID = "GUID";
		public const string FdScriptGUID = "ScriptGUID";
		public const string FdWorkOrderRuntime = "WorkOrderRuntime";
		public const string FdRunFromWorkCenterGUID = "RunFromWorkCenterGUID";
	}

	/// <summary>
	/// For example, FnRunFromWorkCenterGUID(true) returns
	/// "SwitchScriptTableAssoc.RunFromWorkCenterGUID"; without the argument, only the column name
	/// comes back.
	/// </summary>
	public class SchemaName 
	{
		public string TableOrViewName() {
			return "SwitchScriptTableAssoc";
		}
		
		#region Property Name

		public string FnGUID(bool includeTableName = false)
		{
			string propertyName = "GUID";
			if( includeTableName )
			{
				propertyName = "SwitchScriptTableAssoc.GUID";
			}
			return propertyName;
		}
				
		public string FnScriptGUID(bool includeTableName = false)
		{
			string propertyName = "ScriptGUID";
			if( includeTableName )
			{
				propertyName = "SwitchScriptTableAssoc.ScriptGUID";
			}
			return propertyName;
		}
				
		public string FnWorkOrderRuntime(bool includeTableName = false)
		{
			string propertyName = "WorkOrderRuntime";
			if( includeTableName )
			{
				propertyName = "SwitchScriptTableAssoc.WorkOrderRuntime";
			}
			return propertyName;
		}
				
		public string FnRunFromWorkCenterGUID(bool includeTableName = false)
		{
			string propertyName = "RunFromWorkCenterGUID";
			if( includeTableName )
			{
				propertyName = "SwitchScriptTableAssoc.RunFromWorkCenterGUID";
			}
			return propertyName;
		}
				
		#endregion
	}

    /// <summary>
    /// Because of ExplicitColumns, only properties with a Column attribute are mapped; GUID is both
    /// the class-level key and the one property marked PrimaryKey.
    /// </summary>
    [Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("SwitchScriptTableAssoc")]
	[Unique.Lib.NPoco.TableName("SwitchScriptTableAssoc")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
    
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
	   
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
	    [Unique.Utilities.DTO.Reflection.Column("GUID")]
	    [Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("ScriptGUID")]
	    [Unique.Lib.NPoco.Column("ScriptGUID")]
		public System.Guid ScriptGUID { get; set; } 
	    
	    /// <summary>
	    /// WorkOrderRuntime is a byte, range 0 to 255, and reads 0 on a new object until it is set.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.Column("WorkOrderRuntime")]
	    [Unique.Lib.NPoco.Column("WorkOrderRuntime")]
		public byte WorkOrderRuntime { get; set; } 
	    
	    /// <summary>
	    /// RunFromWorkCenterGUID is nullable and may hold null, whereas ScriptGUID is not nullable
	    /// and reads Guid.Empty until it is assigned.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.Column("RunFromWorkCenterGUID")]
	    [Unique.Lib.NPoco.Column("RunFromWorkCenterGUID")]
		public System.Guid? RunFromWorkCenterGUID { get; set; }

		/// <summary>
		/// A shallow clone is a full copy here, since every property is a value type.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	
	public class Compare
	{
		/// <summary>
		/// Returns false at the first unequal property; RunFromWorkCenterGUID null against a set
		/// value is unequal, and null against null is equal. A null argument throws
		/// NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if( first.GUID != second.GUID) return false;   
			if( first.ScriptGUID != second.ScriptGUID) return false;   
			if( first.WorkOrderRuntime != second.WorkOrderRuntime) return false;   
			if( first.RunFromWorkCenterGUID != second.RunFromWorkCenterGUID) return false;   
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
