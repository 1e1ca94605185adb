/*
 * Describes the UCECallDialRateZoneList view. SchemaDef holds its ten column names with SQL type
 * notes, and SchemaName returns the same names from methods, prefixed with the view name and a dot
 * when asked. DTOBasic is the row object bound to those names by NPoco and reflection Column
 * attributes, and Query only fixes CommonQuery to that row type. GUID, CallPricingGroupGUID and
 * DialCodesGroupGUID all carry the primary key note and are non-nullable Guid on DTOBasic.
 * RateGroupsGUID and ZoneGroupsGUID are nullable foreign keys.
 */
namespace Unique.DTO.View.UCECallDialRateZoneList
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
        public const string TableOrViewName = "UCECallDialRateZoneList";

		/// <summary>
		/// UUID | Primary Key | Not Null
		/// </summary>
		public const string FdGUID = "GUID";
		        
		/// <summary>
		/// UUID | Primary Key | Not Null
		/// </summary>
		public const string FdCallPricingGroupGUID = "CallPricingGroupGUID";
		        
		/// <summary>
		/// UUID | Primary Key | Not Null
		/// </summary>
		public const string FdDialCodesGroupGUID = "DialCodesGroupGUID";
		        
		/// <summary>
		/// VARCHAR(10)
		/// </summary>
		public const string FdCode = "Code";
		        
		/// <summary>
		/// VARCHAR(256)
		/// </summary>
		public const string FdCountry = "Country";
		        
		/// <summary>
		/// VARCHAR(128)
		/// </summary>
		public const string FdState = "State";
		        
		/// <summary>
		/// VARCHAR(3)
		/// </summary>
		public const string FdAbbv = "Abbv";
		        
		/// <summary>
		/// VARCHAR(50)
		/// </summary>
		public const string FdCity = "City";
		        
		/// <summary>
		/// UUID | Foreign Key
		/// </summary>
		public const string FdRateGroupsGUID = "RateGroupsGUID";
		        
		/// <summary>
		/// UUID | Foreign Key
		/// </summary>
		public const string FdZoneGroupsGUID = "ZoneGroupsGUID";
		
    }
	/// <summary>
	/// Has no fields, so every instance yields the same names.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// A separate literal from SchemaDef.TableOrViewName; the two must be kept equal.
		/// </summary>
		public string TableOrViewName(){return "UCECallDialRateZoneList";}

		/// <summary>
		/// FnGUID(true) returns "UCECallDialRateZoneList.GUID". The other Fn methods differ only in
		/// the column literal.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string Name = "GUID";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// CallPricingGroupGUID and DialCodesGroupGUID also appear in the UCECallTypeList view, so
		/// a statement using both views needs the qualified form.
		/// </summary>
		public string FnCallPricingGroupGUID(bool includeTableName = false)
		{
			string Name = "CallPricingGroupGUID";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// DialCodesGroupGUID is a non-nullable Guid in this view's DTOBasic, whereas
		/// UCECallTypeList reads its column of the same name as Guid?.
		/// </summary>
		public string FnDialCodesGroupGUID(bool includeTableName = false)
		{
			string Name = "DialCodesGroupGUID";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Code is VARCHAR(10). The DTOBasic string property has no length check, so the width is
		/// held only by the column.
		/// </summary>
		public string FnCode(bool includeTableName = false)
		{
			string Name = "Code";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// Country is VARCHAR(256), the widest text column in this view.
		/// </summary>
		public string FnCountry(bool includeTableName = false)
		{
			string Name = "Country";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// State is VARCHAR(128) and Abbv is VARCHAR(3); both are read into plain strings.
		/// </summary>
		public string FnState(bool includeTableName = false)
		{
			string Name = "State";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnAbbv(bool includeTableName = false)
		{
			string Name = "Abbv";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		public string FnCity(bool includeTableName = false)
		{
			string Name = "City";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// RateGroupsGUID maps to a Guid? property, so a missing foreign key reads as null rather
		/// than Guid.Empty.
		/// </summary>
		public string FnRateGroupsGUID(bool includeTableName = false)
		{
			string Name = "RateGroupsGUID";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		        
		/// <summary>
		/// The last Fn method. The ten methods follow SchemaDef order column for column.
		/// </summary>
		public string FnZoneGroupsGUID(bool includeTableName = false)
		{
			string Name = "ZoneGroupsGUID";
			if(includeTableName)
				Name = Unique.DTO.View.UCECallDialRateZoneList.SchemaDef.TableOrViewName+"."+Name;
			return Name;
		}
		
	}
    /// <summary>
    /// Table(or View) Data Transfer Object -用於前後台溝通
    /// </summary> 
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("UCECallDialRateZoneList")]
    [Unique.Lib.NPoco.TableName("UCECallDialRateZoneList")]
    [Unique.Lib.NPoco.ExplicitColumns] 
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,Unique.CoreBase.DTO.GUIDField
    {
		/// 
		/// 	public System.Guid GUID { get; set; } 参照 UCECallRates.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")] 
        [Unique.Lib.NPoco.Column("GUID")]      public System.Guid GUID {get;set;}   
        
		/// 
		/// 	public System.Guid CallPricingGroupGUID { get; set; } 参照 UCECallRates.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPricingGroupGUID")] 
        [Unique.Lib.NPoco.Column("CallPricingGroupGUID")]      public System.Guid CallPricingGroupGUID {get;set;}   
        
		/// 
		/// 	public System.Guid DialCodesGroupGUID { get; set; } 参照 UCECallRates.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DialCodesGroupGUID")] 
        [Unique.Lib.NPoco.Column("DialCodesGroupGUID")]      public System.Guid DialCodesGroupGUID {get;set;}   
        
		/// 
		/// 	public string Code { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Code")] 
        [Unique.Lib.NPoco.Column("Code")]      public string Code {get;set;}   
        
		/// 
		/// 	public string Country { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Country")] 
        [Unique.Lib.NPoco.Column("Country")]      public string Country {get;set;}   
        
		/// 
		/// 	public string State { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("State")] 
        [Unique.Lib.NPoco.Column("State")]      public string State {get;set;}   
        
		/// 
		/// 	public string Abbv { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Abbv")] 
        [Unique.Lib.NPoco.Column("Abbv")]      public string Abbv {get;set;}   
        
		/// 
		/// 	public string City { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("City")] 
        [Unique.Lib.NPoco.Column("City")]      public string City {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.Guid> RateGroupsGUID { get; set; } 参照 UCECallRates.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("RateGroupsGUID")] 
        [Unique.Lib.NPoco.Column("RateGroupsGUID")]      public System.Nullable<System.Guid> RateGroupsGUID {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.Guid> ZoneGroupsGUID { get; set; } 参照 RateGroups.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ZoneGroupsGUID")] 
        [Unique.Lib.NPoco.Column("ZoneGroupsGUID")]      public System.Nullable<System.Guid> ZoneGroupsGUID {get;set;}   
        
		/// <summary>
		/// MemberwiseClone gives a shallow copy. All properties are strings, Guid or Guid?, none of
		/// which can be changed through a shared reference, so the copy is fully independent of the
		/// original.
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
