using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
namespace Unique.DTO.View.SwitchScriptHistory
{
	#region ********** SchemaDef ********** 
	/// <summary>
	/// Provides strongly-typed strings to identity field in Schema.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Table name
		/// </summary>
		public const string TableOrViewName = "SwitchScriptHistory";
		/// <summary>
		/// GUID field
		/// </summary>
		public const string FdGUID = "GUID";
		/// <summary>
		/// SwitchGUID field
		/// </summary>
		public const string FdSwitchGUID = "SwitchGUID";
		/// <summary>
		/// OrderNumber field
		/// </summary>
		public const string FdOrderNumber = "Order_Number";
		/// <summary>
		/// UserName field
		/// </summary>
		public const string FdUserName = "User_Name";
		/// <summary>
		/// ScriptName field
		/// </summary>
		public const string FdScriptName = "Script_Name";
		/// <summary>
		/// ProcessName field
		/// </summary>
		public const string FdProcessName = "Process_Name";
		/// <summary>
		/// RequestDate field
		/// </summary>
		public const string FdRequestDate = "Request_Date";
		/// <summary>
		/// Status field
		/// </summary>
		public const string FdStatus = "Status";
		/// <summary>
		/// StartDate field
		/// </summary>
		public const string FdStartDate = "Start_Date";
		/// <summary>
		/// ReturnValue field
		/// </summary>
		public const string FdReturnValue = "Return_Value";
		/// <summary>
		/// NotificationMessage field
		/// </summary>
		public const string FdNotificationMessage = "Notification_Message";
		/// <summary>
		/// WarningMessage field
		/// </summary>
		public const string FdWarningMessage = "Warning_Message";
		/// <summary>
		/// ErrorMessage field
		/// </summary>
		public const string FdErrorMessage = "Error_Message";
	}
	#endregion
	
	#region ********** SchemaName ********** 
	/// <summary>
	/// Provides strongly-typed field names for the Schema.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Gets SchemaName for the table or view.
		/// </summary>
		public string TableOrViewName()
		{
			// This must equal SchemaDef.TableOrViewName and the TableOrView and TableName
			// attributes. Every qualified string below embeds the same text.
			return "SwitchScriptHistory";
		}

		/// <summary>
		/// Gets SchemaName for the GUID.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			// Unqualified, this returns "GUID", the same text as SchemaDef.FdGUID and the Column
			// attribute on DTOBasic.GUID. The three must change together.
			string schemaName="GUID";
			
			// With includeTableName true this returns "SwitchScriptHistory.GUID". The prefix
			// matters when SwitchScriptHistoryDetail, which shares most of these column names, is
			// in the same query.
			if (includeTableName)
				schemaName = "SwitchScriptHistory.GUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the SwitchGUID.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName=false)
		{
			string schemaName="SwitchGUID";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.SwitchGUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Order_Number.
		/// </summary>
		public string FnOrderNumber(bool includeTableName=false)
		{
			string schemaName="Order_Number";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Order_Number";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the User_Name.
		/// </summary>
		public string FnUserName(bool includeTableName=false)
		{
			string schemaName="User_Name";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.User_Name";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Script_Name.
		/// </summary>
		public string FnScriptName(bool includeTableName=false)
		{
			string schemaName="Script_Name";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Script_Name";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Process_Name.
		/// </summary>
		public string FnProcessName(bool includeTableName=false)
		{
			// Process_Name exists only in this view and not in SwitchScriptHistoryDetail. A name
			// built here will not resolve against the detail view.
			string schemaName="Process_Name";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Process_Name";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Request_Date.
		/// </summary>
		public string FnRequestDate(bool includeTableName=false)
		{
			// Request_Date maps to a non-nullable DateTime and Start_Date to DateTime?. Only the
			// start date can be absent on the record.
			string schemaName="Request_Date";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Request_Date";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Status.
		/// </summary>
		public string FnStatus(bool includeTableName=false)
		{
			// Status maps to a non-nullable byte, so values outside 0 to 255 cannot be held by the
			// property.
			string schemaName="Status";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Status";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Start_Date.
		/// </summary>
		public string FnStartDate(bool includeTableName=false)
		{
			string schemaName="Start_Date";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Start_Date";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Return_Value.
		/// </summary>
		public string FnReturnValue(bool includeTableName=false)
		{
			string schemaName="Return_Value";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Return_Value";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Notification_Message.
		/// </summary>
		public string FnNotificationMessage(bool includeTableName=false)
		{
			string schemaName="Notification_Message";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Notification_Message";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Warning_Message.
		/// </summary>
		public string FnWarningMessage(bool includeTableName=false)
		{
			string schemaName="Warning_Message";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Warning_Message";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Error_Message.
		/// </summary>
		public string FnErrorMessage(bool includeTableName=false)
		{
			string schemaName="Error_Message";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistory.Error_Message";
				
			return schemaName;
		}
	}
	#endregion
	
	#region ********** DTOBasic ********** 
	/// <summary>
	/// Provides a strong-typed unit of data for the SwitchScriptHistory.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchScriptHistory")]
	[TableName("SwitchScriptHistory")]
	[ExplicitColumns()]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region ********** Properties ********** 
		/// <summary>
		/// Gets or sets GUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		public Guid GUID { get;set; }
		/// <summary>
		/// Gets or sets SwitchGUID.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		public Guid SwitchGUID { get;set; }
		/// <summary>
		/// Gets or sets OrderNumber.
		/// </summary>
		[Unique.Lib.NPoco.Column("Order_Number")]
		[Unique.Utilities.DTO.Reflection.Column("Order_Number")]
		public string OrderNumber { get;set; }
		/// <summary>
		/// Gets or sets UserName.
		/// </summary>
		[Unique.Lib.NPoco.Column("User_Name")]
		[Unique.Utilities.DTO.Reflection.Column("User_Name")]
		public string UserName { get;set; }
		/// <summary>
		/// Gets or sets ScriptName.
		/// </summary>
		[Unique.Lib.NPoco.Column("Script_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Script_Name")]
		public string ScriptName { get;set; }
		/// <summary>
		/// Gets or sets ProcessName.
		/// </summary>
		[Unique.Lib.NPoco.Column("Process_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Process_Name")]
		public string ProcessName { get;set; }
		/// <summary>
		/// Gets or sets RequestDate.
		/// </summary>
		[Unique.Lib.NPoco.Column("Request_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Request_Date")]
		public DateTime RequestDate { get;set; }
		/// <summary>
		/// Gets or sets Status.
		/// </summary>
		[Unique.Lib.NPoco.Column("Status")]
		[Unique.Utilities.DTO.Reflection.Column("Status")]
		public byte Status { get;set; }
		/// <summary>
		/// Gets or sets StartDate.
		/// </summary>
		[Unique.Lib.NPoco.Column("Start_Date")]
		[Unique.Utilities.DTO.Reflection.Column("Start_Date")]
		public DateTime? StartDate { get;set; }
		/// <summary>
		/// Gets or sets ReturnValue.
		/// </summary>
		[Unique.Lib.NPoco.Column("Return_Value")]
		[Unique.Utilities.DTO.Reflection.Column("Return_Value")]
		public string ReturnValue { get;set; }
		/// <summary>
		/// Gets or sets NotificationMessage.
		/// </summary>
		[Unique.Lib.NPoco.Column("Notification_Message")]
		[Unique.Utilities.DTO.Reflection.Column("Notification_Message")]
		public string NotificationMessage { get;set; }
		/// <summary>
		/// Gets or sets WarningMessage.
		/// </summary>
		[Unique.Lib.NPoco.Column("Warning_Message")]
		[Unique.Utilities.DTO.Reflection.Column("Warning_Message")]
		public string WarningMessage { get;set; }
		/// <summary>
		/// Gets or sets ErrorMessage.
		/// </summary>
		[Unique.Lib.NPoco.Column("Error_Message")]
		[Unique.Utilities.DTO.Reflection.Column("Error_Message")]
		public string ErrorMessage { get;set; }
		#endregion
		
		#region ********** Copy ********** 
		/// <summary>
		/// Returns shallow copy of this DTOBasic object
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone is enough here because every property is a value type, a nullable
			// value type or an immutable string. The copy and the original never share mutable
			// state.
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
	#endregion
	
	/// <summary>
	/// Provides a strong-typed DTO command query for the SwitchScriptHistory.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
