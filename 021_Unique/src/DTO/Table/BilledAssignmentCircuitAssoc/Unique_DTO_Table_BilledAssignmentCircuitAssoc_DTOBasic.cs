/*
 * Maps a row of BilledAssignmentCircuitAssoc, which pairs a BilledAssignmentGUID with a
 * CircuitGUID. Copy duplicates a row, Compare.IsMatch tests both fields, and Query.GetHelper ties
 * the DTO to this namespace's SchemaName.
 */
using System;


using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BilledAssignmentCircuitAssoc
{        
/// <summary>
/// Both mapping layers treat CircuitGUID, not BilledAssignmentGUID, as the primary key.
/// </summary>
[Serializable]		
[TableOrViewAttribute("BilledAssignmentCircuitAssoc")]
[TableName("BilledAssignmentCircuitAssoc")]
[Unique.Lib.NPoco.PrimaryKey("CircuitGUID")]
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
	[Unique.Utilities.DTO.Reflection.Column("CircuitGUID")]
	[Unique.Lib.NPoco.Column("CircuitGUID")]
    public Guid CircuitGUID { get; set; }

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
        else if ( first.CircuitGUID != second.CircuitGUID ) return false;

        else return true; 
	}//IsMatch     

}//Compare    
                     
public class Query : CommonTableQuery<DTOBasic>          
{                                         
                                    


	// Helper object that limits use of actual table and column naems
	public static InstanceTableQuery<DTOBasic, Unique.DTO.Table.BilledAssignmentCircuitAssoc.SchemaName > GetHelper()
	{   
	    // Returns a fresh helper on each call.
	    return new InstanceTableQuery<DTOBasic, Unique.DTO.Table.BilledAssignmentCircuitAssoc.SchemaName >();
	}   


}  

}//namespace
