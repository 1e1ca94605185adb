/*
 * Supplies the SetMain table name and each of its column names through instance methods, so
 * query-building code can ask for a column either bare or qualified by the table. Every Fn method
 * follows one pattern: it starts from the literal column name and prefixes "SetMain" and a dot
 * only when includeTableName is true. The class has no fields, so every instance returns the same
 * strings and calls may come in any order.
 */
namespace Unique.DTO.Table.SetMain {

public class SchemaName {
	/// <summary>
	/// Returns a literal rather than a field. It must be kept equal to the "SetMain" prefix written
	/// into each Fn method below, because those methods repeat the text instead of calling this
	/// one.
	/// </summary>
	public string TableOrViewName()
       {
           return "SetMain";
       }
	
	/// <summary>
	/// With the default false, FnGUID() returns "GUID", and FnGUID(true) returns "SetMain.GUID".
	/// The qualified form matters in joins with tables such as SetNotes, which has its own GUID
	/// column.
	/// </summary>
	public string FnGUID( bool includeTableName = false )
	{
		string fieldName = "GUID";
		// No brackets or quotes are added around either part, so the caller gets the plain dotted
		// form.
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// An unqualified call returns the literal itself; a qualified call builds a new concatenated
	/// string each time.
	/// </summary>
	public string FnSiteGUID( bool includeTableName = false )
	{
		string fieldName = "SiteGUID";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// Method names drop the underscores of the column name: FnSetDeviceIdentifier yields
	/// "Set_Device_Identifier", or "SetMain.Set_Device_Identifier" when qualified.
	/// </summary>
	public string FnSetDeviceIdentifier( bool includeTableName = false )
	{
		string fieldName = "Set_Device_Identifier";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// SwitchGUID is also a SetTemplate column, so in a statement that joins both tables the bare
	/// name would be ambiguous.
	/// </summary>
	public string FnSwitchGUID( bool includeTableName = false )
	{
		string fieldName = "SwitchGUID";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnOrganizationGUID( bool includeTableName = false )
	{
		string fieldName = "OrganizationGUID";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSubscriberGUID( bool includeTableName = false )
	{
		string fieldName = "SubscriberGUID";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// The column is returned exactly as spelled, "TCOGuid", not with the upper-case "GUID" ending
	/// that the other key columns use.
	/// </summary>
	public string FnTCOGuid( bool includeTableName = false )
	{
		string fieldName = "TCOGuid";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetTemplateGUID( bool includeTableName = false )
	{
		string fieldName = "SetTemplateGUID";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// SetTypeGUID also exists in SetTemplate; FnSetTypeGUID(true) returns "SetMain.SetTypeGUID" to
	/// tell them apart.
	/// </summary>
	public string FnSetTypeGUID( bool includeTableName = false )
	{
		string fieldName = "SetTypeGUID";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// FnPortGUID(true) runs as follows: fieldName starts as "PortGUID", the test passes, and the
	/// result is "SetMain.PortGUID".
	/// </summary>
	public string FnPortGUID( bool includeTableName = false )
	{
		string fieldName = "PortGUID";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnPortDescription( bool includeTableName = false )
	{
		string fieldName = "PortDescription";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnFeatureKeyMapGUID( bool includeTableName = false )
	{
		string fieldName = "FeatureKeyMapGUID";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// PendingScripts has no underscore in its column name, unlike Trouble_Restoration_Priority
	/// below. The literal must therefore be copied exactly rather than derived from the method
	/// name.
	/// </summary>
	public string FnPendingScripts( bool includeTableName = false )
	{
		string fieldName = "PendingScripts";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// Returns "Trouble_Restoration_Priority": the column keeps its underscores although the method
	/// name has none.
	/// </summary>
	public string FnTroubleRestorationPriority( bool includeTableName = false )
	{
		string fieldName = "Trouble_Restoration_Priority";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// IP_Address and MAC_Address keep their underscores, so FnIPAddress(true) gives
	/// "SetMain.IP_Address".
	/// </summary>
	public string FnIPAddress( bool includeTableName = false )
	{
		string fieldName = "IP_Address";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnMACAddress( bool includeTableName = false )
	{
		string fieldName = "MAC_Address";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// Set_Misc_1 to Set_Misc_20 share one shape and differ only in the trailing number; for
	/// example, FnSetMisc12(true) returns "SetMain.Set_Misc_12".
	/// </summary>
	public string FnSetMisc1( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_1";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc2( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_2";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc3( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_3";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc4( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_4";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc5( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_5";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc6( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_6";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc7( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_7";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc8( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_8";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc9( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_9";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// From ten on, the number simply has two digits ("Set_Misc_10"). The lower numbers have no
	/// zero padding: "Set_Misc_1", not "Set_Misc_01".
	/// </summary>
	public string FnSetMisc10( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_10";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc11( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_11";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc12( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_12";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc13( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_13";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc14( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_14";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc15( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_15";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc16( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_16";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc17( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_17";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc18( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_18";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc19( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_19";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnSetMisc20( bool includeTableName = false )
	{
		string fieldName = "Set_Misc_20";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// SetTemplate has a column with the same name, "Set_Name_In_Switch", so pass true when both
	/// tables appear in one statement.
	/// </summary>
	public string FnSetNameInSwitch( bool includeTableName = false )
	{
		string fieldName = "Set_Name_In_Switch";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnHybridDigital( bool includeTableName = false )
	{
		string fieldName = "Hybrid_Digital";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnPrimaryNumberButton( bool includeTableName = false )
	{
		string fieldName = "Primary_Number_Button";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// Coverage_Path_1 and Coverage_Path_2 differ only in their final digit.
	/// </summary>
	public string FnCoveragePath1( bool includeTableName = false )
	{
		string fieldName = "Coverage_Path_1";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	public string FnCoveragePath2( bool includeTableName = false )
	{
		string fieldName = "Coverage_Path_2";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
	/// <summary>
	/// This is the last accessor. A column added to SetMain needs a matching method here and a
	/// matching constant in SchemaDef.
	/// </summary>
	public string FnEmergencyResponseLocationGUID( bool includeTableName = false )
	{
		string fieldName = "EmergencyResponseLocationGUID";
		if ( includeTableName )
		{
			fieldName = "SetMain" + "." + fieldName;
		}
		return fieldName;
	}
}
}
