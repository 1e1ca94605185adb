/*
 * Maps a row of BilledAssignmentNetworkDeviceAssoc, which pairs a BilledAssignmentGUID with a
 * NetworkDeviceGUID. Copy duplicates a row, Compare.IsMatch tests both fields, and Query.GetHelper
 * ties the DTO to this namespace's SchemaName.
 */
using System;


using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BilledAssignmentNetworkDeviceAssoc
{      
/// <summary>
/// Unlike the other association DTOs, both mapping layers here key on BilledAssignmentGUID rather
/// than on the item's GUID.
/// </summary>
[Serializable]		
[TableOrViewAttribute("BilledAssignmentNetworkDeviceAssoc")]
[TableName("BilledAssignmentNetworkDeviceAssoc")]
[Unique.Lib.NPoco.PrimaryKey("BilledAssignmentGUID")]
[ExplicitColumns]
public class DTOBasic: IDTOBase 
{   
	[Unique.Utilities.DTO.Reflection.PrimaryKey]
	[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
	[Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
    public Guid BilledAssignmentGUID { get; set; }

	/// <summary>
	/// Non-nullable, so an unset value reads as Guid.Empty rather than null.
	/// </summary>
	[Unique.Utilities.DTO.Reflection.Column("NetworkDeviceGUID")]
	[Unique.Lib.NPoco.Column("NetworkDeviceGUID")]
    public Guid NetworkDeviceGUID { get; set; }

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
        else if ( first.NetworkDeviceGUID != second.NetworkDeviceGUID ) return false;

        else return true; 
	}//IsMatch     

}//Compare    
                     
public class Query : CommonTableQuery<DTOBasic>          
{                                         
                                    


	// Helper object that limits use of actual table and column naems
	public static InstanceTableQuery<DTOBasic, Unique.DTO.Table.BilledAssignmentNetworkDeviceAssoc.SchemaName > GetHelper()
	{   
	    // Returns a fresh helper on each call.
	    return new InstanceTableQuery<DTOBasic, Unique.DTO.Table.BilledAssignmentNetworkDeviceAssoc.SchemaName >();
	}   


}  

}//namespace
