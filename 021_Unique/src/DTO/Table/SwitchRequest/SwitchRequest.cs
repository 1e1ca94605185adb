/*
 * Maps the SwitchRequest table, keyed by its GUID column, into a row class and supplies the names
 * the query layer works with: SchemaDef as constants, and SchemaName as methods that can prefix
 * the table name. DTOBasic holds switch, user and script references, optional order and precursor
 * references, a status byte, request and start times and a binary RequestKey. Compare matches two
 * rows field by field, and Query.GetHelper returns an InstanceTableQuery typed on DTOBasic and
 * SchemaName.
 */
using System;
using Unique.Utilities.DTO;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//
//   DTO for table SwitchRequest
//
namespace Unique.DTO.Table.SwitchRequest
{
	public class SchemaDef
	{
		/// <summary>
		/// Here every column name equals its DTOBasic property name, so SchemaDef.FdStatus and
		/// nameof(DTOBasic.Status) give the same string.
		/// </summary>
		public const string TableOrViewName = "SwitchRequest";
		public const string FdGUID = "GUID";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdOrderGUID = "OrderGUID";
		public const string FdUserGUID = "UserGUID";
		public const string FdScriptGUID = "ScriptGUID";
		public const string FdProcessName = "ProcessName";
		public const string FdRequestDate = "RequestDate";
		public const string FdStatus = "Status";
		public const string FdStartDate = "StartDate";
		public const string FdPrecursorGUID = "PrecursorGUID";
		public const string FdRequestKey = "RequestKey";
	}

	/// <summary>
	/// Each prefixed result is a hard-coded literal; for instance, FnStatus(true) gives
	/// "SwitchRequest.Status" and FnStatus() gives "Status".
	/// </summary>
	public class SchemaName 
	{
		public string TableOrViewName() {
			return "SwitchRequest";
		}
		
		#region Property Name

		public string FnGUID(bool includeTableName = false)
		{
			string propertyName = "GUID";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.GUID";
			}
			return propertyName;
		}
				
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string propertyName = "SwitchGUID";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.SwitchGUID";
			}
			return propertyName;
		}
				
		public string FnOrderGUID(bool includeTableName = false)
		{
			string propertyName = "OrderGUID";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.OrderGUID";
			}
			return propertyName;
		}
				
		public string FnUserGUID(bool includeTableName = false)
		{
			string propertyName = "UserGUID";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.UserGUID";
			}
			return propertyName;
		}
				
		public string FnScriptGUID(bool includeTableName = false)
		{
			string propertyName = "ScriptGUID";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.ScriptGUID";
			}
			return propertyName;
		}
				
		public string FnProcessName(bool includeTableName = false)
		{
			string propertyName = "ProcessName";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.ProcessName";
			}
			return propertyName;
		}
				
		public string FnRequestDate(bool includeTableName = false)
		{
			string propertyName = "RequestDate";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.RequestDate";
			}
			return propertyName;
		}
				
		public string FnStatus(bool includeTableName = false)
		{
			string propertyName = "Status";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.Status";
			}
			return propertyName;
		}
				
		public string FnStartDate(bool includeTableName = false)
		{
			string propertyName = "StartDate";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.StartDate";
			}
			return propertyName;
		}
				
		public string FnPrecursorGUID(bool includeTableName = false)
		{
			string propertyName = "PrecursorGUID";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.PrecursorGUID";
			}
			return propertyName;
		}
				
		public string FnRequestKey(bool includeTableName = false)
		{
			string propertyName = "RequestKey";
			if( includeTableName )
			{
				propertyName = "SwitchRequest.RequestKey";
			}
			return propertyName;
		}
				
		#endregion
	}

    /// <summary>
    /// GUID is the single key column, named both by the class-level PrimaryKey list and by the
    /// PrimaryKey attribute on the property; with ExplicitColumns, any property without a Column
    /// attribute is left unmapped.
    /// </summary>
    [Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("SwitchRequest")]
	[Unique.Lib.NPoco.TableName("SwitchRequest")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
    
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
	   
	    [Unique.Utilities.DTO.Reflection.PrimaryKey]
	    [Unique.Utilities.DTO.Reflection.Column("GUID")]
	    [Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
	    [Unique.Lib.NPoco.Column("SwitchGUID")]
		public System.Guid SwitchGUID { get; set; } 
	    
	    /// <summary>
	    /// OrderGUID, StartDate and PrecursorGUID are nullable, so a row can lack them, whereas the
	    /// non-nullable Guid and DateTime properties read Guid.Empty and DateTime.MinValue until
	    /// they are set.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.Column("OrderGUID")]
	    [Unique.Lib.NPoco.Column("OrderGUID")]
		public System.Guid? OrderGUID { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
	    [Unique.Lib.NPoco.Column("UserGUID")]
		public System.Guid UserGUID { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("ScriptGUID")]
	    [Unique.Lib.NPoco.Column("ScriptGUID")]
		public System.Guid ScriptGUID { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("ProcessName")]
	    [Unique.Lib.NPoco.Column("ProcessName")]
		public string ProcessName { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("RequestDate")]
	    [Unique.Lib.NPoco.Column("RequestDate")]
		public System.DateTime RequestDate { get; set; } 
	    
	    /// <summary>
	    /// Status is a single byte, so it holds values from 0 to 255 and starts at 0 on a new
	    /// object.
	    /// </summary>
	    [Unique.Utilities.DTO.Reflection.Column("Status")]
	    [Unique.Lib.NPoco.Column("Status")]
		public byte Status { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("StartDate")]
	    [Unique.Lib.NPoco.Column("StartDate")]
		public System.DateTime? StartDate { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("PrecursorGUID")]
	    [Unique.Lib.NPoco.Column("PrecursorGUID")]
		public System.Guid? PrecursorGUID { get; set; } 
	    
	    [Unique.Utilities.DTO.Reflection.Column("RequestKey")]
	    [Unique.Lib.NPoco.Column("RequestKey")]
		public System.Byte[] RequestKey { get; set; }

		/// <summary>
		/// MemberwiseClone copies the RequestKey reference, not its bytes, so the copy and the
		/// original share one array and writing into it through either changes both; the other
		/// properties are values or immutable strings.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
	
	public class Compare
	{
		/// <summary>
		/// Stops at the first differing property. A nullable property matches only the same value
		/// or null against null, so a StartDate of null against any date returns false. DateTime
		/// values compare by ticks, so two RequestDate values one tick apart do not match.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{

			if( first.GUID != second.GUID) return false;   
			if( first.SwitchGUID != second.SwitchGUID) return false;   
			if( first.OrderGUID != second.OrderGUID) return false;   
			if( first.UserGUID != second.UserGUID) return false;   
			if( first.ScriptGUID != second.ScriptGUID) return false;   
			if( first.ProcessName != second.ProcessName) return false;   
			if( first.RequestDate != second.RequestDate) return false;   
			if( first.Status != second.Status) return false;   
			if( first.StartDate != second.StartDate) return false;   
			if( first.PrecursorGUID != second.PrecursorGUID) return false;   
			return true;
		}
	}

    /// <summary>
    /// GetHelper builds a new InstanceTableQuery on every call and caches nothing, so each caller
    /// gets its own instance.
    /// </summary>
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
