/*
 * Describes the TollTicketControlNumbersTCO view in three ways. SchemaDef holds the column names
 * as constants with their SQL type notes. SchemaName returns the same names from methods,
 * optionally qualified with the view name. DTOBasic is the row object, and its NPoco and
 * reflection Column attributes bind properties to those names. Query adds nothing to
 * CommonQuery<DTOBasic> beyond fixing its row type. Each column name is a literal repeated in all
 * three places, so a renamed column must be edited in every copy to keep mapping and hand-built
 * SQL consistent.
 */
namespace Unique.DTO.View.TollTicketControlNumbersTCO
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
        public const string TableOrViewName = "TollTicketControlNumbersTCO";

		/// <summary>
		/// UUID | Primary Key | Not Null
		/// </summary>
		public const string FdGUID = "GUID";
		        
		/// <summary>
		/// VARCHAR(12) | Not Null
		/// </summary>
		public const string FdControlNumber = "Control_Number";
		        
		/// <summary>
		/// TINYINT(1) | Not Null
		/// </summary>
		public const string FdStatus = "Status";
		        
		/// <summary>
		/// UUID | Foreign Key
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		        
		/// <summary>
		/// DATE
		/// </summary>
		public const string FdControlNumberDate = "Control_Number_Date";
		        
		/// <summary>
		/// VARCHAR(25)
		/// </summary>
		public const string FdTCO = "TCO";
		        
		/// <summary>
		/// INT
		/// </summary>
		public const string FdTCOControlNumberQty = "TCO_Control_Number_Qty";
		        
		/// <summary>
		/// VARCHAR(6)
		/// </summary>
		public const string FdClosingOperatorNum = "Closing_Operator_Num";
		        
		/// <summary>
		/// DATETIME
		/// </summary>
		public const string FdClosingDateTime = "Closing_Date_Time";
		        
		/// <summary>
		/// VARCHAR(6)
		/// </summary>
		public const string FdTollTicketNumber = "Toll_Ticket_Number";
		        
		/// <summary>
		/// VARCHAR(5000)
		/// </summary>
		public const string FdTollTicketComment = "Toll_Ticket_Comment";
		
    }
	/// <summary>
	/// Holds no state, so any instance returns the same names.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns a separate literal, not SchemaDef.TableOrViewName, so the two must be changed
		/// together.
		/// </summary>
		public string TableOrViewName(){return "TollTicketControlNumbersTCO";}

		/// <summary>
		/// FnGUID(true) yields "TollTicketControlNumbersTCO.GUID". The qualified form is what tells
		/// the columns apart when this view is joined with another that also has a GUID column,
		/// such as TollTicketControlNumbersStatus.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string Name = "GUID";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Control_Number, Status and TCOGuid also exist in the TollTicketControlNumbersStatus
		/// view. Pass includeTableName as true when both views appear in one statement.
		/// </summary>
		public string FnControlNumber(bool includeTableName = false)
		{
			string Name = "Control_Number";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Status is TINYINT(1) and is read into the byte Status property on DTOBasic.
		/// </summary>
		public string FnStatus(bool includeTableName = false)
		{
			string Name = "Status";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Maps to the nullable TCOGuid property on DTOBasic, so a row with no foreign key value
		/// reads back as null rather than Guid.Empty.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
		{
			string Name = "TCOGuid";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnControlNumberDate(bool includeTableName = false)
		{
			string Name = "Control_Number_Date";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnTCO(bool includeTableName = false)
		{
			string Name = "TCO";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Backs TCOControlNumberQty, an int? on DTOBasic, which matches the INT column that
		/// carries no Not Null note.
		/// </summary>
		public string FnTCOControlNumberQty(bool includeTableName = false)
		{
			string Name = "TCO_Control_Number_Qty";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Closing_Operator_Num is VARCHAR(6). The ClosingOperatorNum string on DTOBasic has no
		/// length limit of its own, so the width is held only by the column.
		/// </summary>
		public string FnClosingOperatorNum(bool includeTableName = false)
		{
			string Name = "Closing_Operator_Num";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Closing_Date_Time pairs with ClosingDateTime, a DateTime? on DTOBasic, so a NULL value
		/// reads back as null rather than a default date.
		/// </summary>
		public string FnClosingDateTime(bool includeTableName = false)
		{
			string Name = "Closing_Date_Time";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnTollTicketNumber(bool includeTableName = false)
		{
			string Name = "Toll_Ticket_Number";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// The last of eleven Fn methods. SchemaDef, SchemaName and DTOBasic each list the same
		/// eleven columns in the same order.
		/// </summary>
		public string FnTollTicketComment(bool includeTableName = false)
		{
			string Name = "Toll_Ticket_Comment";
			if(includeTableName)
				Name = Unique.DTO.View.TollTicketControlNumbersTCO.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		
	}
    /// <summary>
    /// Table(or View) Data Transfer Object -用於前後台溝通
    /// </summary> 
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("TollTicketControlNumbersTCO")]
    [Unique.Lib.NPoco.TableName("TollTicketControlNumbersTCO")]
    [Unique.Lib.NPoco.ExplicitColumns] 
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,Unique.CoreBase.DTO.GUIDField
    {
		/// 
		/// 	public System.Guid GUID { get; set; } 参照 GUIDType.GUIDID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")] 
        [Unique.Lib.NPoco.Column("GUID")]      public System.Guid GUID {get;set;}   
        
		/// 
		/// 	public string ControlNumber { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Control_Number")] 
        [Unique.Lib.NPoco.Column("Control_Number")]      public string ControlNumber {get;set;}   
        
		/// 
		/// 	public byte Status { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")] 
        [Unique.Lib.NPoco.Column("Status")]      public byte Status {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.Guid> TCOGuid { get; set; } 参照 Htls.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid")] 
        [Unique.Lib.NPoco.Column("TCOGuid")]      public System.Nullable<System.Guid> TCOGuid {get;set;}   
        
		/// 
		/// 	public System.DateTime ControlNumberDate { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Control_Number_Date")] 
        [Unique.Lib.NPoco.Column("Control_Number_Date")]      public System.DateTime ControlNumberDate {get;set;}   
        
		/// 
		/// 	public string TCO { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TCO")] 
        [Unique.Lib.NPoco.Column("TCO")]      public string TCO {get;set;}   
        
		/// 
		/// 	public System.Nullable<int> TCOControlNumberQty { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TCO_Control_Number_Qty")] 
        [Unique.Lib.NPoco.Column("TCO_Control_Number_Qty")]      public System.Nullable<int> TCOControlNumberQty {get;set;}   
        
		/// 
		/// 	public string ClosingOperatorNum { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Closing_Operator_Num")] 
        [Unique.Lib.NPoco.Column("Closing_Operator_Num")]      public string ClosingOperatorNum {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.DateTime> ClosingDateTime { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Closing_Date_Time")] 
        [Unique.Lib.NPoco.Column("Closing_Date_Time")]      public System.Nullable<System.DateTime> ClosingDateTime {get;set;}   
        
		/// 
		/// 	public string TollTicketNumber { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Toll_Ticket_Number")] 
        [Unique.Lib.NPoco.Column("Toll_Ticket_Number")]      public string TollTicketNumber {get;set;}   
        
		/// 
		/// 	public string TollTicketComment { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Toll_Ticket_Comment")] 
        [Unique.Lib.NPoco.Column("Toll_Ticket_Comment")]      public string TollTicketComment {get;set;}   
        
		/// <summary>
		/// MemberwiseClone gives a shallow copy, which here acts as a full one. Every property is
		/// either an immutable string or a value type or nullable value type, so changing the copy
		/// never alters the original.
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
