/*
 * Describes the UCECallTypeList view. SchemaDef lists its thirteen column names with SQL type and
 * default notes, and SchemaName returns those names from methods, optionally prefixed with the
 * view name. DTOBasic is the row object that NPoco and the reflection layer bind to the same names
 * through Column attributes, and Query only sets DTOBasic as the row type of CommonQuery. Each
 * column name is a literal written in all three classes, so renaming one means editing every copy.
 * Numeric columns map to int, float, byte and bool on DTOBasic, and only DialCodesGroupGUID is a
 * nullable value type.
 */
namespace Unique.DTO.View.UCECallTypeList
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
        public const string TableOrViewName = "UCECallTypeList";

		/// <summary>
		/// UUID | Primary Key | Not Null
		/// </summary>
		public const string FdGUID = "GUID";
		        
		/// <summary>
		/// UUID | Foreign Key | Not Null
		/// </summary>
		public const string FdCallTypeGUID = "CallTypeGUID";
		        
		/// <summary>
		/// VARCHAR(50) | Not Null
		/// </summary>
		public const string FdCallType = "Call_Type";
		        
		/// <summary>
		/// UUID | Foreign Key | Not Null
		/// </summary>
		public const string FdCallPricingGroupGUID = "CallPricingGroupGUID";
		        
		/// <summary>
		/// INT | Default: 0
		/// </summary>
		public const string FdFirstPeriod = "First_Period";
		        
		/// <summary>
		/// FLOAT | Default: 0
		/// </summary>
		public const string FdFirstCost = "First_Cost";
		        
		/// <summary>
		/// INT | Default: 0
		/// </summary>
		public const string FdOtherPeriod = "Other_Period";
		        
		/// <summary>
		/// FLOAT | Default: 0
		/// </summary>
		public const string FdOtherCost = "Other_Cost";
		        
		/// <summary>
		/// TINYINT | Not Null
		/// </summary>
		public const string FdGraceTime = "Grace_Time";
		        
		/// <summary>
		/// TINYINT | Not Null
		/// </summary>
		public const string FdAdjustment = "Adjustment";
		        
		/// <summary>
		/// UUID | Foreign Key
		/// </summary>
		public const string FdDialCodesGroupGUID = "DialCodesGroupGUID";
		        
		/// <summary>
		/// VARCHAR(50)
		/// </summary>
		public const string FdDialCodesGroup = "Dial_Codes_Group";
		        
		/// <summary>
		/// BIT | Not Null
		/// </summary>
		public const string FdUseZoneBilling = "Use_Zone_Billing";
		
    }
	/// <summary>
	/// Holds no state, so any instance returns the same names.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// A separate literal from SchemaDef.TableOrViewName; the two must change together.
		/// </summary>
		public string TableOrViewName(){return "UCECallTypeList";}

		/// <summary>
		/// FnGUID(true) yields "UCECallTypeList.GUID", and FnGUID() yields "GUID". The Fn methods
		/// below vary only in the column literal.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string Name = "GUID";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// CallTypeGUID is a Not Null foreign key read into a Guid. The next method names
		/// Call_Type, the VARCHAR(50) text column beside it.
		/// </summary>
		public string FnCallTypeGUID(bool includeTableName = false)
		{
			string Name = "CallTypeGUID";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnCallType(bool includeTableName = false)
		{
			string Name = "Call_Type";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// CallPricingGroupGUID and DialCodesGroupGUID share names with columns of the
		/// UCECallDialRateZoneList view. Qualify them when both views appear together.
		/// </summary>
		public string FnCallPricingGroupGUID(bool includeTableName = false)
		{
			string Name = "CallPricingGroupGUID";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// First_Period and Other_Period are INT with a default of 0, and are read into int
		/// properties on DTOBasic.
		/// </summary>
		public string FnFirstPeriod(bool includeTableName = false)
		{
			string Name = "First_Period";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// First_Cost and Other_Cost are FLOAT with a default of 0, and are read into the C# float
		/// properties FirstCost and OtherCost.
		/// </summary>
		public string FnFirstCost(bool includeTableName = false)
		{
			string Name = "First_Cost";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnOtherPeriod(bool includeTableName = false)
		{
			string Name = "Other_Period";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnOtherCost(bool includeTableName = false)
		{
			string Name = "Other_Cost";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Grace_Time and Adjustment are TINYINT Not Null and are read into byte, so on DTOBasic
		/// their values range from 0 to 255.
		/// </summary>
		public string FnGraceTime(bool includeTableName = false)
		{
			string Name = "Grace_Time";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnAdjustment(bool includeTableName = false)
		{
			string Name = "Adjustment";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// The only nullable foreign key in this view. DTOBasic reads it as Guid?, so a row without
		/// a dial code group gives null.
		/// </summary>
		public string FnDialCodesGroupGUID(bool includeTableName = false)
		{
			string Name = "DialCodesGroupGUID";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Dial_Codes_Group is VARCHAR(50) with no Not Null note, so the DialCodesGroup string may
		/// arrive as null.
		/// </summary>
		public string FnDialCodesGroup(bool includeTableName = false)
		{
			string Name = "Dial_Codes_Group";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Use_Zone_Billing is BIT Not Null and is read into bool. This is the last of thirteen Fn
		/// methods, which follow SchemaDef order.
		/// </summary>
		public string FnUseZoneBilling(bool includeTableName = false)
		{
			string Name = "Use_Zone_Billing";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallTypeList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		
	}
    /// <summary>
    /// Table(or View) Data Transfer Object -用於前後台溝通
    /// </summary> 
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("UCECallTypeList")]
    [Unique.Lib.NPoco.TableName("UCECallTypeList")]
    [Unique.Lib.NPoco.ExplicitColumns] 
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,Unique.CoreBase.DTO.GUIDField
    {
		/// 
		/// 	public System.Guid GUID { get; set; } 参照 GUIDType.GUIDID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")] 
        [Unique.Lib.NPoco.Column("GUID")]      public System.Guid GUID {get;set;}   
        
		/// 
		/// 	public System.Guid CallTypeGUID { get; set; } 参照 UCECallCostType.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallTypeGUID")] 
        [Unique.Lib.NPoco.Column("CallTypeGUID")]      public System.Guid CallTypeGUID {get;set;}   
        
		/// 
		/// 	public string CallType { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Type")] 
        [Unique.Lib.NPoco.Column("Call_Type")]      public string CallType {get;set;}   
        
		/// 
		/// 	public System.Guid CallPricingGroupGUID { get; set; } 参照 UCECallPricingGroup.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPricingGroupGUID")] 
        [Unique.Lib.NPoco.Column("CallPricingGroupGUID")]      public System.Guid CallPricingGroupGUID {get;set;}   
        
		/// 
		/// 	public int FirstPeriod { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("First_Period")] 
        [Unique.Lib.NPoco.Column("First_Period")]      public int FirstPeriod {get;set;}   
        
		/// 
		/// 	public float FirstCost { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("First_Cost")] 
        [Unique.Lib.NPoco.Column("First_Cost")]      public float FirstCost {get;set;}   
        
		/// 
		/// 	public int OtherPeriod { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Other_Period")] 
        [Unique.Lib.NPoco.Column("Other_Period")]      public int OtherPeriod {get;set;}   
        
		/// 
		/// 	public float OtherCost { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Other_Cost")] 
        [Unique.Lib.NPoco.Column("Other_Cost")]      public float OtherCost {get;set;}   
        
		/// 
		/// 	public byte GraceTime { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Grace_Time")] 
        [Unique.Lib.NPoco.Column("Grace_Time")]      public byte GraceTime {get;set;}   
        
		/// 
		/// 	public byte Adjustment { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Adjustment")] 
        [Unique.Lib.NPoco.Column("Adjustment")]      public byte Adjustment {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.Guid> DialCodesGroupGUID { get; set; } 参照 UCEDialCodesGroup.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DialCodesGroupGUID")] 
        [Unique.Lib.NPoco.Column("DialCodesGroupGUID")]      public System.Nullable<System.Guid> DialCodesGroupGUID {get;set;}   
        
		/// 
		/// 	public string DialCodesGroup { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Dial_Codes_Group")] 
        [Unique.Lib.NPoco.Column("Dial_Codes_Group")]      public string DialCodesGroup {get;set;}   
        
		/// 
		/// 	public bool UseZoneBilling { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Use_Zone_Billing")] 
        [Unique.Lib.NPoco.Column("Use_Zone_Billing")]      public bool UseZoneBilling {get;set;}   
        
		/// <summary>
		/// MemberwiseClone gives a shallow copy. Every property is a string, Guid, Guid?, int,
		/// float, byte or bool, so changes to the copy never reach the original.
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
