/*
 * Maps one row of the AuthorizationCode table onto DTOBasic. Each property is tagged twice, once
 * with a Unique.Utilities.DTO.Reflection Column attribute and once with a Unique.Lib.NPoco one, so
 * both layers read the same column names. Copy duplicates a row, and Compare.IsMatch tells whether
 * two rows hold equal values in every mapped property. Query.GetHelper pairs this DTO with
 * SchemaName for building queries.
 */
using System;


using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;



namespace Unique.DTO.Table.AuthorizationCode
{      
/// <summary>
/// The class attributes name the table for both mapping layers and mark GUID as the NPoco primary
/// key. Under ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a new
/// property without one is skipped by it.
/// </summary>
[Serializable]		
[TableOrViewAttribute("AuthorizationCode")]
[TableName("AuthorizationCode")]
[Unique.Lib.NPoco.PrimaryKey("GUID")]
[ExplicitColumns]
public class DTOBasic: IDTOBase, GUIDField 
{   
	/// <summary>
	/// GUID is the one non-nullable Guid here. The other GUID columns are Guid?, so a database NULL
	/// arrives as null rather than Guid.Empty.
	/// </summary>
	[Unique.Utilities.DTO.Reflection.PrimaryKey]
	[Unique.Utilities.DTO.Reflection.Column("GUID")]
	[Unique.Lib.NPoco.Column("GUID")]
    public Guid GUID { get; set; }

	/// <summary>
	/// The attribute string, not the property name, decides the column. This one maps
	/// AuthorizationCode to Authorization_Code.
	/// </summary>
	[Unique.Utilities.DTO.Reflection.Column("Authorization_Code")]
	[Unique.Lib.NPoco.Column("Authorization_Code")]
    public string AuthorizationCode { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
	[Unique.Lib.NPoco.Column("SwitchGUID")]
    public Guid? SwitchGUID { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
	[Unique.Lib.NPoco.Column("BillingAccountGUID")]
    public Guid? BillingAccountGUID { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
	[Unique.Lib.NPoco.Column("OrganizationGUID")]
    public Guid? OrganizationGUID { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
	[Unique.Lib.NPoco.Column("SubscriberGUID")]
    public Guid? SubscriberGUID { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceGUID")]
	[Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
    public Guid? ClassOfServiceGUID { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionGUID")]
	[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
    public Guid? ClassOfRestrictionGUID { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("SwitchCOSGuid")]
	[Unique.Lib.NPoco.Column("SwitchCOSGuid")]
    public Guid? SwitchCOSGuid { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("SwitchCORGuid")]
	[Unique.Lib.NPoco.Column("SwitchCORGuid")]
    public Guid? SwitchCORGuid { get; set; }

	/// <summary>
	/// With nullable int and DateTime, a NULL cell stays null and does not turn into 0 or
	/// DateTime.MinValue.
	/// </summary>
	[Unique.Utilities.DTO.Reflection.Column("Months_Before_Reuse")]
	[Unique.Lib.NPoco.Column("Months_Before_Reuse")]
    public int? MonthsBeforeReuse { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("Expiration_Date")]
	[Unique.Lib.NPoco.Column("Expiration_Date")]
    public DateTime? ExpirationDate { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("Miscellaneous_1")]
	[Unique.Lib.NPoco.Column("Miscellaneous_1")]
    public string Miscellaneous1 { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("Miscellaneous_2")]
	[Unique.Lib.NPoco.Column("Miscellaneous_2")]
    public string Miscellaneous2 { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("Miscellaneous_3")]
	[Unique.Lib.NPoco.Column("Miscellaneous_3")]
    public string Miscellaneous3 { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("Miscellaneous_4")]
	[Unique.Lib.NPoco.Column("Miscellaneous_4")]
    public string Miscellaneous4 { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("Miscellaneous_5")]
	[Unique.Lib.NPoco.Column("Miscellaneous_5")]
    public string Miscellaneous5 { get; set; }

	/// <summary>
	/// Using bool? gives three states: true, false and NULL.
	/// </summary>
	[Unique.Utilities.DTO.Reflection.Column("Sent_To_Switch")]
	[Unique.Lib.NPoco.Column("Sent_To_Switch")]
    public bool? SentToSwitch { get; set; }

	[Unique.Utilities.DTO.Reflection.Column("Withdraw_From_Switch")]
	[Unique.Lib.NPoco.Column("Withdraw_From_Switch")]
    public bool? WithdrawFromSwitch { get; set; }

	/// <summary>
	/// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value type
	/// or an immutable string, so changing the copy never changes the original.
	/// </summary>
	public DTOBasic Copy()
	{
	    return (DTOBasic)this.MemberwiseClone();
	}
							       

}//DTOBasic


public class Compare 
{ 
	/// <summary>
	/// Both arguments must be non-null, or reading first.GUID throws a NullReferenceException. The
	/// checks run in declaration order and return false at the first difference.
	/// </summary>
	public static bool IsMatch(DTOBasic first, DTOBasic second) 
	{
        // Two nullable fields match when both are null, and null never matches a value. Strings
        // compare ordinally and case-sensitively, so "abc" and "ABC" differ, as do null and "". A
        // property added to DTOBasic is not checked until a line is added here.
        if ( first.GUID != second.GUID ) return false;
        else if ( first.AuthorizationCode != second.AuthorizationCode ) return false;
        else if ( first.SwitchGUID != second.SwitchGUID ) return false;
        else if ( first.BillingAccountGUID != second.BillingAccountGUID ) return false;
        else if ( first.OrganizationGUID != second.OrganizationGUID ) return false;
        else if ( first.SubscriberGUID != second.SubscriberGUID ) return false;
        else if ( first.ClassOfServiceGUID != second.ClassOfServiceGUID ) return false;
        else if ( first.ClassOfRestrictionGUID != second.ClassOfRestrictionGUID ) return false;
        else if ( first.SwitchCOSGuid != second.SwitchCOSGuid ) return false;
        else if ( first.SwitchCORGuid != second.SwitchCORGuid ) return false;
        else if ( first.MonthsBeforeReuse != second.MonthsBeforeReuse ) return false;
        else if ( first.ExpirationDate != second.ExpirationDate ) return false;
        else if ( first.Miscellaneous1 != second.Miscellaneous1 ) return false;
        else if ( first.Miscellaneous2 != second.Miscellaneous2 ) return false;
        else if ( first.Miscellaneous3 != second.Miscellaneous3 ) return false;
        else if ( first.Miscellaneous4 != second.Miscellaneous4 ) return false;
        else if ( first.Miscellaneous5 != second.Miscellaneous5 ) return false;
        else if ( first.SentToSwitch != second.SentToSwitch ) return false;
        else if ( first.WithdrawFromSwitch != second.WithdrawFromSwitch ) return false;

        else return true; 
	}//IsMatch     

}//Compare    
                     
/// <summary>
/// Takes its members from CommonTableQuery&lt;DTOBasic&gt; and adds only GetHelper.
/// </summary>
public class Query : CommonTableQuery<DTOBasic>          
{                                         
                                    


	// Helper object that limits use of actual table and column naems
	public static InstanceTableQuery<DTOBasic, Unique.DTO.Table.AuthorizationCode.SchemaName > GetHelper()
	{   
	    // Builds a new helper on each call, typed with SchemaName so column names come from that
	    // class. Nothing is cached.
	    return new InstanceTableQuery<DTOBasic, Unique.DTO.Table.AuthorizationCode.SchemaName >();
	}   


}  

}//namespace
