/*
 * Describes the TollTicketsActiveAndReminders view. SchemaDef lists its column names as constants,
 * and SchemaName returns them from methods with an optional view-name prefix. DTOBasic is the row
 * object bound to the same names through NPoco and reflection Column attributes, and Query fixes
 * CommonQuery to that row type. Four of the eleven constants carry no SQL type note; their types
 * show only on DTOBasic, where all four are DateTime?. Names are literal strings repeated in each
 * class, so a column rename has to touch all of them.
 */
namespace Unique.DTO.View.TollTicketsActiveAndReminders
{
    //Table名稱寫死在DAO<xxx>.cs裡頭
    /// <summary>
    /// Table的Schema定義說明
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Table(or View)名稱
        /// </summary>
        public const string TableOrViewName = "TollTicketsActiveAndReminders";

		/// <summary>
		/// UUID | Primary Key | Not Null
		/// </summary>
		public const string FdGUID = "GUID";
		        
		/// <summary>
		/// VARCHAR(6) | Not Null
		/// </summary>
		public const string FdIDNumber = "IDNumber";
		        
		/// <summary>
		/// VARCHAR(6)
		/// </summary>
		public const string FdOpeningOperatorNumber = "Opening_Operator_Number";
		        
		/// <summary>
		/// Has no type note here; DTOBasic reads it into the nullable OpeningDateTime property.
		/// </summary>
		public const string FdOpeningDateTime = "Opening_Date_Time";
		        
		/// <summary>
		/// VARCHAR(6)
		/// </summary>
		public const string FdClosingOperatorNumber = "Closing_Operator_Number";
		        
		/// <summary>
		/// The value ends in lowercase "time", unlike the other date columns, and matches the
		/// Column attributes on DTOBasic.ClosingDatetime. C# string comparisons of these names are
		/// case sensitive, so copy it exactly.
		/// </summary>
		public const string FdClosingDatetime = "Closing_Date_time";
		        
		/// <summary>
		/// TINYINT
		/// </summary>
		public const string FdTicketType = "Ticket_Type";
		        
		/// <summary>
		/// TINYINT
		/// </summary>
		public const string FdTicketStatus = "Ticket_Status";
		        
		/// <summary>
		/// VARCHAR(55)
		/// </summary>
		public const string FdRequestor = "Requestor";
		        
		/// <summary>
		/// Read into DateTime? ReminderDateTime, so a row with no reminder value carries null.
		/// </summary>
		public const string FdReminderDateTime = "Reminder_Date_Time";
		        
		/// <summary>
		/// Read into DateTime? ScheduledDateTime, so a NULL column gives null rather than
		/// DateTime.MinValue.
		/// </summary>
		public const string FdScheduledDateTime = "Scheduled_Date_Time";
		
    }
	/// <summary>
	/// Holds no state, so any instance returns the same names.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// A separate literal from SchemaDef.TableOrViewName; both must change together if the view
		/// is renamed.
		/// </summary>
		public string TableOrViewName(){return "TollTicketsActiveAndReminders";}

		/// <summary>
		/// Returns "GUID", or "TollTicketsActiveAndReminders.GUID" when includeTableName is true.
		/// Each Fn method below repeats this pattern with its own column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string Name = "GUID";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// IDNumber is VARCHAR(6) and Not Null. Those limits are held by the database; the string
		/// property on DTOBasic checks neither.
		/// </summary>
		public string FnIDNumber(bool includeTableName = false)
		{
			string Name = "IDNumber";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Opening_Operator_Number and Closing_Operator_Number are both VARCHAR(6), the same width
		/// as IDNumber.
		/// </summary>
		public string FnOpeningOperatorNumber(bool includeTableName = false)
		{
			string Name = "Opening_Operator_Number";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnOpeningDateTime(bool includeTableName = false)
		{
			string Name = "Opening_Date_Time";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnClosingOperatorNumber(bool includeTableName = false)
		{
			string Name = "Closing_Operator_Number";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Returns the lowercase-t name "Closing_Date_time", matching FdClosingDatetime and the
		/// DTOBasic attributes character for character.
		/// </summary>
		public string FnClosingDatetime(bool includeTableName = false)
		{
			string Name = "Closing_Date_time";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Ticket_Type and Ticket_Status are TINYINT columns and are read into byte properties on
		/// DTOBasic.
		/// </summary>
		public string FnTicketType(bool includeTableName = false)
		{
			string Name = "Ticket_Type";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnTicketStatus(bool includeTableName = false)
		{
			string Name = "Ticket_Status";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Requestor is VARCHAR(55), the widest text column in this view.
		/// </summary>
		public string FnRequestor(bool includeTableName = false)
		{
			string Name = "Requestor";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnReminderDateTime(bool includeTableName = false)
		{
			string Name = "Reminder_Date_Time";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// The last of eleven Fn methods, one per SchemaDef column, in the same order.
		/// </summary>
		public string FnScheduledDateTime(bool includeTableName = false)
		{
			string Name = "Scheduled_Date_Time";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketsActiveAndReminders.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		
	}
    /// <summary>
    /// Table(or View) Data Transfer Object -用於前後台溝通
    /// </summary> 
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("TollTicketsActiveAndReminders")]
    [Unique.Lib.NPoco.TableName("TollTicketsActiveAndReminders")]
    [Unique.Lib.NPoco.ExplicitColumns] 
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,Unique.CoreBase.DTO.GUIDField
    {
		/// 
		/// 	public System.Guid GUID { get; set; } 参照 GUIDType.GUIDID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")] 
        [Unique.Lib.NPoco.Column("GUID")]      public System.Guid GUID {get;set;}   
        
		/// 
		/// 	public string IDNumber { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IDNumber")] 
        [Unique.Lib.NPoco.Column("IDNumber")]      public string IDNumber {get;set;}   
        
		/// 
		/// 	public string OpeningOperatorNumber { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Opening_Operator_Number")] 
        [Unique.Lib.NPoco.Column("Opening_Operator_Number")]      public string OpeningOperatorNumber {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.DateTime> OpeningDateTime { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Opening_Date_Time")] 
        [Unique.Lib.NPoco.Column("Opening_Date_Time")]      public System.Nullable<System.DateTime> OpeningDateTime {get;set;}   
        
		/// 
		/// 	public string ClosingOperatorNumber { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Closing_Operator_Number")] 
        [Unique.Lib.NPoco.Column("Closing_Operator_Number")]      public string ClosingOperatorNumber {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.DateTime> ClosingDatetime { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Closing_Date_time")] 
        [Unique.Lib.NPoco.Column("Closing_Date_time")]      public System.Nullable<System.DateTime> ClosingDatetime {get;set;}   
        
		/// 
		/// 	public byte TicketType { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Ticket_Type")] 
        [Unique.Lib.NPoco.Column("Ticket_Type")]      public byte TicketType {get;set;}   
        
		/// 
		/// 	public byte TicketStatus { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Ticket_Status")] 
        [Unique.Lib.NPoco.Column("Ticket_Status")]      public byte TicketStatus {get;set;}   
        
		/// 
		/// 	public string Requestor { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Requestor")] 
        [Unique.Lib.NPoco.Column("Requestor")]      public string Requestor {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.DateTime> ReminderDateTime { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Reminder_Date_Time")] 
        [Unique.Lib.NPoco.Column("Reminder_Date_Time")]      public System.Nullable<System.DateTime> ReminderDateTime {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.DateTime> ScheduledDateTime { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Scheduled_Date_Time")] 
        [Unique.Lib.NPoco.Column("Scheduled_Date_Time")]      public System.Nullable<System.DateTime> ScheduledDateTime {get;set;}   
        
		/// <summary>
		/// Shallow copy through MemberwiseClone. Every property is a string or a value type, so
		/// edits to the copy leave the original unchanged.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	
	/// <summary>
	/// Query用Data Transfer Object -用於前後台溝通
	/// </summary> 
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
		
	}
}
