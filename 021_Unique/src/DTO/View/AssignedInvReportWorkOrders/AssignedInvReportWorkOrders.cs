/*
 * Maps the AssignedInvReportWorkOrders view, which pairs an EquipmentServiceAssignedItemGUID with
 * a WorkOrderGUID, using the SchemaDef, SchemaName, DTOBasic and Query layout of the other view
 * files.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.AssignedInvReportWorkOrders
{
	public class SchemaDef
	{
		public const string TableOrViewName="AssignedInvReportWorkOrders";
		public const string FdEquipmentServiceAssignedItemGUID="EquipmentServiceAssignedItemGUID";
		public const string FdWorkOrderGUID="WorkOrderGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName() {return "AssignedInvReportWorkOrders";}
		public string FnEquipmentServiceAssignedItemGUID(bool includeTableName=false) 
			{var fn = "EquipmentServiceAssignedItemGUID";if(includeTableName) fn="AssignedInvReportWorkOrders."+fn;return fn;}
		public string FnWorkOrderGUID(bool includeTableName=false) 
			{var fn = "WorkOrderGUID";if(includeTableName) fn="AssignedInvReportWorkOrders."+fn;return fn;}
	}
	[System.Serializable]
	[TableOrView("AssignedInvReportWorkOrders")]
    [Lib.NPoco.TableName("AssignedInvReportWorkOrders")]
    [Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic:IDTOBase
	{
        /// <summary>
        /// Both columns are Guid? here, while the same column is a non-nullable Guid in the billed
        /// and item views. Values copied from those DTOs convert implicitly, but copying back needs
        /// a null check or .Value.
        /// </summary>
        [Column("EquipmentServiceAssignedItemGUID")]
        [Lib.NPoco.Column("EquipmentServiceAssignedItemGUID")]
		public Guid? EquipmentServiceAssignedItemGUID { get; set; }
        [Column("WorkOrderGUID")]
        [Lib.NPoco.Column("WorkOrderGUID")]
		public Guid? WorkOrderGUID { get; set; }
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Query:CommonQuery<AssignedInvReportWorkOrders.DTOBasic>
	{
	}

}
