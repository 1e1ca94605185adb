/*
 * Maps rows of the WorkProjectRMPendingApprovalSource view, pairing a project GUID with a nullable
 * pending resource approval count. Unlike the sibling views, it has no SchemaDef or SchemaName, so
 * the column names appear as literals in the attributes. Its Query adds nothing to CommonQuery.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectRMPendingApprovalSource
{
	#region DTO class
	[Serializable]
	[TableOrView("WorkProjectRMPendingApprovalSource")]
	[TableName("WorkProjectRMPendingApprovalSource")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ProjectGUID")]
		[Unique.Lib.NPoco.Column("ProjectGUID")]
		public Guid ProjectGUID { get; set; }

		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Pending_Resource_Approval")]
		[Unique.Lib.NPoco.Column("Total_Pending_Resource_Approval")]
		public int? TotalPendingResourceApproval { get; set; }


		public DTOBasic Copy()
		{
		  return (DTOBasic)this.MemberwiseClone();
		}
	}
	#endregion

	#region Query class

	public class Query : CommonQuery<DTOBasic>
	{
	}

	#endregion
}
