/*
 * Maps rows of the WorkProjectApprovalList view onto DTOBasic objects and keeps the view's column
 * names as constants in SchemaDef. Each property carries its column name twice, once for the
 * project's reflection layer and once for NPoco. Each of those literals matches a SchemaDef
 * constant, so renaming a column means changing it in all three places.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
//@[betsAddUsingView]
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkProjectApprovalList
{
      //constants for the view fields.
	public class SchemaDef
	{
		public const string TableOrViewName = "WorkProjectApprovalList";
		public const string FdProjectGUID = "ProjectGUID";
		public const string FdOrderGUID = "OrderGUID";
		public const string FdOrderStatus = "Order_Status";
		public const string FdOrderNumber = "Order_Number";
		public const string FdComponentType = "ComponentType";
		public const string FdComponentNumberorName = "Component_Number_or_Name";
	}

    /// <summary>
    /// ExplicitColumns makes NPoco map only the properties that carry a Column attribute, so a
    /// property added without one is skipped.
    /// </summary>
    [Serializable]
    [ExplicitColumns]
    [TableOrViewAttribute("WorkProjectApprovalList")]
    [TableName("WorkProjectApprovalList")]
	public class DTOBasic:IDTOBase
	{
       //@[betsAddConstInterface]

//All GUID Fields have to have ColumnAttribute set up 
[Unique.Utilities.DTO.Reflection.ColumnAttribute("ProjectGUID")]
[Unique.Lib.NPoco.Column("ProjectGUID")]
public System.Guid ProjectGUID {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrderGUID")]
[Unique.Lib.NPoco.Column("OrderGUID")]
public System.Guid? OrderGUID {get;set;}
/// <summary>
/// The status is a nullable byte, so a row with no status can hold null.
/// </summary>
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Order_Status")]
[Unique.Lib.NPoco.Column("Order_Status")]
public byte? OrderStatus {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Order_Number")]
[Unique.Lib.NPoco.Column("Order_Number")]
public string OrderNumber {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("ComponentType")]
[Unique.Lib.NPoco.Column("ComponentType")]
public byte? ComponentType {get;set;}
[Unique.Utilities.DTO.Reflection.ColumnAttribute("Component_Number_or_Name")]
[Unique.Lib.NPoco.Column("Component_Number_or_Name")]
public string ComponentNumberorName {get;set;}
   
	       //@[beforeAddCustomCodes]
        public DTOBasic Copy()
        {
            // MemberwiseClone gives a shallow copy. Every property is a value type or an immutable
            // string, so edits made to the copy do not reach the original.
            return (DTOBasic)this.MemberwiseClone();
        }
       //@[betsAddCustomCodes]
	}
}
