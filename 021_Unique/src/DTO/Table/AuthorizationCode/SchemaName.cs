/*
 * Turns the AuthorizationCode column constants from SchemaDef into strings for building SQL. Each
 * Fn method returns the bare column name, or, when includeTableName is true, the name prefixed
 * with "AuthorizationCode." so it cannot be confused with a same-named column in a join. The
 * methods keep no state and may be called in any order. Query.GetHelper in the DTOBasic file
 * passes this class as a type argument, and SchemaCustom derives from it.
 */
using System.Data.Common;

using Unique.CoreBase;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.BilledAssignment;



namespace Unique.DTO.Table.AuthorizationCode
{      
// Schema Definition Class
// - Use to identify columns at compile time so that 
//   we can refactor easily...

public class SchemaName
{ 
    /// <summary>
    /// Returns a literal of its own rather than SchemaDef.TableOrViewName, so the two must be kept
    /// equal by hand.
    /// </summary>
    public string TableOrViewName( )
    {
        return "AuthorizationCode";
    }
                
    /// <summary>
    /// Example: FnGUID() gives "GUID", and FnGUID(true) gives "AuthorizationCode.GUID". Every other
    /// Fn method in this class follows this same two-branch pattern with its own column.
    /// </summary>
    public string FnGUID( bool includeTableName = false )
    {
        // Start with the unqualified name. It is replaced only when a qualified name is asked for.
        string r = SchemaDef.FdGUID;

        if ( includeTableName )
        {
            // The prefix is a hard-coded literal, not a call to TableOrViewName(), so renaming the
            // table means editing the prefix in every method.
            r = "AuthorizationCode." + SchemaDef.FdGUID;
        }

        return r;
    }

    	

                
    /// <summary>
    /// FnAuthorizationCode(true) yields "AuthorizationCode.Authorization_Code". The table and the
    /// column share a stem, but only the column has the underscore.
    /// </summary>
    public string FnAuthorizationCode( bool includeTableName = false )
    {
        string r = SchemaDef.FdAuthorizationCode;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdAuthorizationCode;
        }

        return r;
    }

    	

                
    /// <summary>
    /// Returns "SwitchGUID", or "AuthorizationCode.SwitchGUID" when qualified.
    /// </summary>
    public string FnSwitchGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdSwitchGUID;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdSwitchGUID;
        }

        return r;
    }

    	

                
    public string FnBillingAccountGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdBillingAccountGUID;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdBillingAccountGUID;
        }

        return r;
    }

    	

                
    public string FnOrganizationGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdOrganizationGUID;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdOrganizationGUID;
        }

        return r;
    }

    	

                
    public string FnSubscriberGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdSubscriberGUID;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdSubscriberGUID;
        }

        return r;
    }

    	

                
    /// <summary>
    /// The column spelling ends in "GUID" here, while the switch-side columns below end in "Guid".
    /// The constant carries the exact case.
    /// </summary>
    public string FnClassOfServiceGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdClassOfServiceGUID;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdClassOfServiceGUID;
        }

        return r;
    }

    	

                
    public string FnClassOfRestrictionGUID( bool includeTableName = false )
    {
        string r = SchemaDef.FdClassOfRestrictionGUID;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdClassOfRestrictionGUID;
        }

        return r;
    }

    	

                
    /// <summary>
    /// Returns "SwitchCOSGuid" with a lower-case "uid", as SchemaDef spells it.
    /// </summary>
    public string FnSwitchCOSGuid( bool includeTableName = false )
    {
        string r = SchemaDef.FdSwitchCOSGuid;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdSwitchCOSGuid;
        }

        return r;
    }

    	

                
    public string FnSwitchCORGuid( bool includeTableName = false )
    {
        string r = SchemaDef.FdSwitchCORGuid;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdSwitchCORGuid;
        }

        return r;
    }

    	

                
    /// <summary>
    /// The underscores are kept: FnMonthsBeforeReuse(true) returns
    /// "AuthorizationCode.Months_Before_Reuse".
    /// </summary>
    public string FnMonthsBeforeReuse( bool includeTableName = false )
    {
        string r = SchemaDef.FdMonthsBeforeReuse;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdMonthsBeforeReuse;
        }

        return r;
    }

    	

                
    /// <summary>
    /// FnExpirationDate() returns "Expiration_Date", the column behind the nullable DateTime in
    /// DTOBasic.
    /// </summary>
    public string FnExpirationDate( bool includeTableName = false )
    {
        string r = SchemaDef.FdExpirationDate;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdExpirationDate;
        }

        return r;
    }

    	

                
    /// <summary>
    /// The five Miscellaneous methods differ only in the digit appended after the underscore,
    /// "Miscellaneous_1" through "Miscellaneous_5".
    /// </summary>
    public string FnMiscellaneous1( bool includeTableName = false )
    {
        string r = SchemaDef.FdMiscellaneous1;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdMiscellaneous1;
        }

        return r;
    }

    	

                
    public string FnMiscellaneous2( bool includeTableName = false )
    {
        string r = SchemaDef.FdMiscellaneous2;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdMiscellaneous2;
        }

        return r;
    }

    	

                
    public string FnMiscellaneous3( bool includeTableName = false )
    {
        string r = SchemaDef.FdMiscellaneous3;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdMiscellaneous3;
        }

        return r;
    }

    	

                
    public string FnMiscellaneous4( bool includeTableName = false )
    {
        string r = SchemaDef.FdMiscellaneous4;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdMiscellaneous4;
        }

        return r;
    }

    	

                
    public string FnMiscellaneous5( bool includeTableName = false )
    {
        string r = SchemaDef.FdMiscellaneous5;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdMiscellaneous5;
        }

        return r;
    }

    	

                
    /// <summary>
    /// Returns "Sent_To_Switch", or "AuthorizationCode.Sent_To_Switch" when qualified.
    /// </summary>
    public string FnSentToSwitch( bool includeTableName = false )
    {
        string r = SchemaDef.FdSentToSwitch;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdSentToSwitch;
        }

        return r;
    }

    	

                
    /// <summary>
    /// The last column accessor. A column added to SchemaDef gets no accessor until a matching
    /// method is added here.
    /// </summary>
    public string FnWithdrawFromSwitch( bool includeTableName = false )
    {
        string r = SchemaDef.FdWithdrawFromSwitch;

        if ( includeTableName )
        {
            r = "AuthorizationCode." + SchemaDef.FdWithdrawFromSwitch;
        }

        return r;
    }

    	


}//SchemaName


}//namespace
