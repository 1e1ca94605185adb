using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
namespace Unique.DTO.View.SwitchScriptHistoryDetail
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
		public const string TableOrViewName = "SwitchScriptHistoryDetail";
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
		/// <summary>
		/// ParameterName field
		/// </summary>
		public const string FdParameterName = "Parameter_Name";
		/// <summary>
		/// ParameterValue field
		/// </summary>
		public const string FdParameterValue = "Parameter_Value";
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
			// This must equal SchemaDef.TableOrViewName and the attributes on DTOBasic. The
			// qualified strings in this class repeat the same text by hand instead of using that
			// constant, so renaming the view means editing every one of them.
			return "SwitchScriptHistoryDetail";
		}

		/// <summary>
		/// Gets SchemaName for the GUID.
		/// </summary>
		public string FnGUID(bool includeTableName=false)
		{
			// This returns the same text as SchemaDef.FdGUID. The constant serves places that need
			// a compile-time value, and this method serves callers that decide on qualification at
			// run time.
			string schemaName="GUID";
			
			// With includeTableName true the result is "SwitchScriptHistoryDetail.GUID". GUID,
			// Script_Name and several other columns also appear in SwitchScriptHistory, so a query
			// joining both needs the qualified form.
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.GUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the SwitchGUID.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName=false)
		{
			string schemaName="SwitchGUID";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.SwitchGUID";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Order_Number.
		/// </summary>
		public string FnOrderNumber(bool includeTableName=false)
		{
			// The column is Order_Number while the method and property are OrderNumber. This
			// string, SchemaDef.FdOrderNumber and the Column attribute must stay identical.
			string schemaName="Order_Number";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Order_Number";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the User_Name.
		/// </summary>
		public string FnUserName(bool includeTableName=false)
		{
			string schemaName="User_Name";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.User_Name";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Script_Name.
		/// </summary>
		public string FnScriptName(bool includeTableName=false)
		{
			string schemaName="Script_Name";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Script_Name";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Request_Date.
		/// </summary>
		public string FnRequestDate(bool includeTableName=false)
		{
			// RequestDate maps to a non-nullable DateTime, while Start_Date maps to DateTime?.
			// Only StartDate can hold a missing value on the record.
			string schemaName="Request_Date";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Request_Date";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Status.
		/// </summary>
		public string FnStatus(bool includeTableName=false)
		{
			string schemaName="Status";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Status";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Start_Date.
		/// </summary>
		public string FnStartDate(bool includeTableName=false)
		{
			string schemaName="Start_Date";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Start_Date";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Return_Value.
		/// </summary>
		public string FnReturnValue(bool includeTableName=false)
		{
			string schemaName="Return_Value";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Return_Value";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Notification_Message.
		/// </summary>
		public string FnNotificationMessage(bool includeTableName=false)
		{
			string schemaName="Notification_Message";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Notification_Message";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Warning_Message.
		/// </summary>
		public string FnWarningMessage(bool includeTableName=false)
		{
			string schemaName="Warning_Message";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Warning_Message";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the Error_Message.
		/// </summary>
		public string FnErrorMessage(bool includeTableName=false)
		{
			string schemaName="Error_Message";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Error_Message";
				
			return schemaName;
		}
		/// <summary>
		/// Gets SchemaName for the ParameterName.
		/// </summary>
		public string FnParameterName(bool includeTableName=false)
		{
			// Parameter_Name and Parameter_Value are the columns this view has beyond those of
			// SwitchScriptHistory. That view carries Process_Name instead, which this one lacks.
			string schemaName="Parameter_Name";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Parameter_Name";
				
			return schemaName;
		}
		
		/// <summary>
		/// Gets SchemaName for the ParameterValue.
		/// </summary>
		public string FnParameterValue(bool includeTableName=false)
		{
			// The qualified form is "SwitchScriptHistoryDetail.Parameter_Value". Keep it in step
			// with SchemaDef.FdParameterValue and the Column attribute.
			string schemaName="Parameter_Value";
			
			if (includeTableName)
				schemaName = "SwitchScriptHistoryDetail.Parameter_Value";
				
			return schemaName;
		}
	}
	#endregion
	
	#region ********** DTOBasic ********** 
	/// <summary>
	/// Provides a strong-typed unit of data for the SwitchScriptHistoryDetail.
	/// </summary>
	[Serializable]
	[TableOrView("SwitchScriptHistoryDetail")]
	[TableName("SwitchScriptHistoryDetail")]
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
		/// <summary>
		/// Gets or sets ParameterName.
		/// </summary>
		[Unique.Lib.NPoco.Column("Parameter_Name")]
		[Unique.Utilities.DTO.Reflection.Column("Parameter_Name")]
		public string ParameterName { get;set; }
		/// <summary>
		/// Gets or sets ParameterValue.
		/// </summary>
		[Unique.Lib.NPoco.Column("Parameter_Value")]
		[Unique.Utilities.DTO.Reflection.Column("Parameter_Value")]
		public string ParameterValue { get;set; }
		#endregion
		
		#region ********** Copy ********** 
		/// <summary>
		/// Returns shallow copy of this DTOBasic object
		/// </summary>
		public DTOBasic Copy()
		{
			// This is a shallow copy. The Guid, DateTime and byte fields copy by value and strings
			// are immutable, so setting a property on the copy never changes the original.
			return (DTOBasic)this.MemberwiseClone();
		}
		#endregion
	}
	#endregion
	
	/// <summary>
	/// Provides a strong-typed DTO command query for the SwitchScriptHistoryDetail.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
	}
}
