/*
 * Maps one row of the DirNumAvailableBySwitchAndSite view onto a DTOBasic object, and the empty
 * Query subclass binds that type to the shared CommonQuery base. The view name and every column
 * name are written twice here, once in the Unique.Lib.NPoco attribute and once in the reflection
 * Column attribute, and again in SchemaDef and SchemaName. A renamed column therefore needs all
 * four strings changed together.
 */
namespace Unique.DTO.View.DirNumAvailableBySwitchAndSite
{
	using System;
	using Unique.CoreBase.DTO;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using Unique.DTO.View.DirNumAvailableBySwitchAndSite;

	[Serializable()]
	[TableOrView("DirNumAvailableBySwitchAndSite")]
	[TableName("DirNumAvailableBySwitchAndSite")]
	[ExplicitColumns()]	
    public class DTOBasic : IDTOBase,  Unique.CoreBase.DTO.GUIDField
	{
		[Unique.Lib.NPoco.Column("GUID")]
		[Utilities.DTO.Reflection.Column("GUID")]
		public System.Guid  GUID  {get;set;}  

		[Unique.Lib.NPoco.Column("NumberPlanGUID")]
		[Utilities.DTO.Reflection.Column("NumberPlanGUID")]
		public System.Guid  NumberPlanGUID  {get;set;}  

		[Unique.Lib.NPoco.Column("Directory_Number")]
		[Utilities.DTO.Reflection.Column("Directory_Number")]
		public string  DirectoryNumber  {get;set;}  

		[Unique.Lib.NPoco.Column("Number_Type")]
		[Utilities.DTO.Reflection.Column("Number_Type")]
		public byte  NumberType  {get;set;}  

		[Unique.Lib.NPoco.Column("Port_Number")]
		[Utilities.DTO.Reflection.Column("Port_Number")]
		public string  PortNumber  {get;set;}  

		/// <summary>
		/// SwitchGUID, DirectoryLineGUID, OriginatingType and DateLastDeleted are nullable, so a
		/// row can lack them; GUID, NumberPlanGUID, SiteGUID, NumberType and MonthsBeforeReuse
		/// always hold a value, Guid.Empty or 0 on a new instance.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		[Utilities.DTO.Reflection.Column("SwitchGUID")]
		public System.Guid? SwitchGUID { get; set; }  

		[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		[Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
		public System.Guid? DirectoryLineGUID { get; set; }  

		[Unique.Lib.NPoco.Column("Originating_Type")]
		[Utilities.DTO.Reflection.Column("Originating_Type")]
		public int? OriginatingType { get; set; }  

		[Unique.Lib.NPoco.Column("Status")]
		[Utilities.DTO.Reflection.Column("Status")]
		public string  Status  {get;set;}  

		[Unique.Lib.NPoco.Column("SiteGUID")]
		[Utilities.DTO.Reflection.Column("SiteGUID")]
		public System.Guid  SiteGUID  {get;set;}  

		[Unique.Lib.NPoco.Column("Date_Last_Deleted")]
		[Utilities.DTO.Reflection.Column("Date_Last_Deleted")]
		public System.DateTime? DateLastDeleted { get; set; }  

		[Unique.Lib.NPoco.Column("Months_Before_Reuse")]
		[Utilities.DTO.Reflection.Column("Months_Before_Reuse")]
		public int  MonthsBeforeReuse  {get;set;}  

		/// <summary>
		/// MemberwiseClone makes a shallow copy, but every property here is a value type, a
		/// nullable value type or an immutable string, so changing the copy never changes the
		/// original.
		/// </summary>
		public DTOBasic Copy()		
		{
			return (DTOBasic)this.MemberwiseClone();
		}	 

	}
    
    public class Query  :  Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic > 
	{
    }
}
