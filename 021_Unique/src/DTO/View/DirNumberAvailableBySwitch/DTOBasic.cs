/*
 * Maps a row of the DirectoryNumberAvailableBySwitch view onto DTOBasic, and the empty Query
 * subclass binds that type to the shared query base. Every column name is written in both Column
 * attributes of its property and again in SchemaDef and SchemaName, so all four must stay equal.
 */
namespace Unique.DTO.View.DirNumberAvailableBySwitch
{
	using System;
	using Unique.CoreBase.DTO;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using Unique.DTO.View.DirNumberAvailableBySwitch;

	[Serializable()]
	[TableOrView("DirectoryNumberAvailableBySwitch")]
	[TableName("DirectoryNumberAvailableBySwitch")]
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

		/// <summary>
		/// DateLastDeleted and SwitchGUID are nullable and can be null on a row; the other
		/// value-typed properties always hold a value.
		/// </summary>
		[Unique.Lib.NPoco.Column("Date_Last_Deleted")]
		[Utilities.DTO.Reflection.Column("Date_Last_Deleted")]
		public System.DateTime? DateLastDeleted { get; set; }  

		[Unique.Lib.NPoco.Column("SwitchGUID")]
		[Utilities.DTO.Reflection.Column("SwitchGUID")]
		public System.Guid? SwitchGUID { get; set; }  

		public DTOBasic Copy()		
		{
			return (DTOBasic)this.MemberwiseClone();
		}	 

	}
    
    public class Query  :  Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic > 
	{
    }
}
