namespace Unique.DTO.View.TollTicketControlNumbersStatus
{
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.DTO;
	using static Unique.Utilities.Extensions;
	using Unique.Lib.NPoco;
	using System;
	using Unique.Utilities;
	using Unique.Utilities.DTO;
	using Unique.Utilities.DTO.Reflection;
	using System.ComponentModel.DataAnnotations;


	[Serializable]
	[TableOrView("TollTicketControlNumbersStatus")]
	[TableName("TollTicketControlNumbersStatus")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		#region "Scaffolding Data - Do Not Edit"
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"),
		Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Control_Number"),
		Unique.Lib.NPoco.Column("Control_Number")]
		public string ControlNumber { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Status"),
		Unique.Lib.NPoco.Column("Status")]
		public string Status { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid"),
		Unique.Lib.NPoco.Column("TCOGuid")]
		public Guid? TCOGuid { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Date_Stamp_For_Delete_In_13_Months"),
		Unique.Lib.NPoco.Column("Date_Stamp_For_Delete_In_13_Months")]
		public DateTime DateStampForDeleteIn13Months { get; set; }

		#endregion "Scaffolding Data - Do Not Edit"

		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{
	}
}
