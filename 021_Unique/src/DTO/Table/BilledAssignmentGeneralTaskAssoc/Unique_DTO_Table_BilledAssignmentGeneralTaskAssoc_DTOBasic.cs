/*
 * Maps a row of BilledAssignment_IU_General_Task_Main, pairing a BilledAssignmentGUID with a
 * GeneralTaskGUID. Copy duplicates a row, Compare.IsMatch tests both fields, and Query.GetHelper
 * ties the DTO to this namespace's SchemaName.
 */
using System;


using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BilledAssignmentGeneralTaskAssoc
{                              
/// <summary>
/// The table name here differs from the namespace name. Both mapping layers use this string and
/// take GeneralTaskGUID as the primary key.
/// </summary>
[Serializable]		
[TableOrViewAttribute("BilledAssignment_IU_General_Task_Main")]
[TableName("BilledAssignment_IU_General_Task_Main")]
[Unique.Lib.NPoco.PrimaryKey("GeneralTaskGUID")]
[ExplicitColumns]
public class DTOBasic: IDTOBase 
{   
	/// <summary>
	/// Non-nullable, so an unset value reads as Guid.Empty rather than null.
	/// </summary>
	[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
	[Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
    public Guid BilledAssignmentGUID { get; set; }

	[Unique.Utilities.DTO.Reflection.PrimaryKey]
	[Unique.Utilities.DTO.Reflection.Column("GeneralTaskGUID")]
	[Unique.Lib.NPoco.Column("GeneralTaskGUID")]
    public Guid GeneralTaskGUID { get; set; }

	/// <summary>
	/// Both properties are Guid values, so the shallow clone shares nothing with the original.
	/// </summary>
	public DTOBasic Copy()
	{
	    return (DTOBasic)this.MemberwiseClone();
	}
							       

}//DTOBasic


public class Compare 
{ 
	public static bool IsMatch(DTOBasic first, DTOBasic second) 
	{
        // Returns false at the first differing GUID. A null argument throws a
        // NullReferenceException.
        if ( first.BilledAssignmentGUID != second.BilledAssignmentGUID ) return false;
        else if ( first.GeneralTaskGUID != second.GeneralTaskGUID ) return false;

        else return true; 
	}//IsMatch     

}//Compare    
                     
public class Query : CommonTableQuery<DTOBasic>          
{                                         
                                    


	// Helper object that limits use of actual table and column naems
	public static InstanceTableQuery<DTOBasic, Unique.DTO.Table.BilledAssignmentGeneralTaskAssoc.SchemaName > GetHelper()
	{   
	    // Returns a fresh helper on each call.
	    return new InstanceTableQuery<DTOBasic, Unique.DTO.Table.BilledAssignmentGeneralTaskAssoc.SchemaName >();
	}   


}  

}//namespace
