/*
 * Maps a row of the DirectoryNumberAssignedBySwitch view onto DTOBasic, and the empty Query
 * subclass binds that type to the shared query base. The view name is longer than the namespace's
 * shortened DirNumberAssignedBySwitch. It therefore has to be taken from the attributes or
 * SchemaDef and cannot be derived from the namespace.
 */
namespace Unique.DTO.View.DirNumberAssignedBySwitch
{
	using System;
    using Unique.CoreBase.DTO;
	using Unique.Lib.NPoco;
	using Unique.Utilities.DTO.Reflection;
	using Unique.DTO.View.DirNumberAssignedBySwitch;

	[Serializable()]
	[TableOrView("DirectoryNumberAssignedBySwitch")]
	[TableName("DirectoryNumberAssignedBySwitch")]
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
        public byte NumberType { get; set; }

        [Unique.Lib.NPoco.Column("Port_Number")]
		[Utilities.DTO.Reflection.Column("Port_Number")]
        public string PortNumber { get; set; }

		/// <summary>
		/// Only SwitchGUID and DirectoryLineGUID are nullable; the other Guid and byte properties
		/// start at Guid.Empty and 0 on a new instance and can never be null.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		[Utilities.DTO.Reflection.Column("SwitchGUID")]
		public System.Guid? SwitchGUID { get; set; }  

		[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		[Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
		public System.Guid? DirectoryLineGUID { get; set; }  

		public DTOBasic Copy()		
		{
			return (DTOBasic)this.MemberwiseClone();
		}	 

	}
    
    public class Query  :  Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic >
	{
    }
}
