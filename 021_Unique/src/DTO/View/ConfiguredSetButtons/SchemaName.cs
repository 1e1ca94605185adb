/*
 * Supplies the column names of the ConfiguredSetButtons table or view as strings, so code that
 * builds queries or reads result columns can ask for a name instead of typing the literal.
 * TableOrViewName returns the bare table name. Every other method returns one column name: bare by
 * default, or, when includeTableName is true, as the table name, a dot, then the column. The class
 * holds no fields, so instances share no state, calls may come in any order, and each method
 * returns the same text on every call. Names are returned exactly as spelled, with no quoting or
 * escaping.
 */
using Unique.DTO;

namespace Unique.DTO.View.ConfiguredSetButtons
{
	/// <summary>
	/// No constructor or fields are declared, so an instance comes from the default parameterless
	/// constructor and any instance behaves like any other; the methods are instance methods, so a
	/// caller needs one before asking for a name.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same literal that each column method uses as its prefix. The column methods
		/// repeat the literal rather than calling this method, so renaming the table means changing
		/// this string and the prefix in every method below.
		/// </summary>
		public string TableOrViewName()
		{
			return "ConfiguredSetButtons";
		}
		/// <summary>
		/// Each column method follows this pattern. For example, FnSetMainGUID() returns
		/// SetMainGUID and FnSetMainGUID(true) returns ConfiguredSetButtons.SetMainGUID.
		/// </summary>
		public string FnSetMainGUID(bool includeTableName = false)
		{
			// The name is kept in a local so that one return statement serves both the bare case
			// and the qualified case.
			string tmp = "SetMainGUID";
			
			// The flag defaults to false, so a call with no argument skips this block and returns
			// the bare column name.
			if(includeTableName == true) {
				// Only a single dot joins the two parts, and no brackets or quotes go around
				// either one, so a caller that needs quoted identifiers must build them from the
				// bare name and TableOrViewName. The qualified form is always 21 characters longer
				// than the bare one: 20 for ConfiguredSetButtons and 1 for the dot.
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		/// <summary>
		/// Trace of FnSiteGUID(true): tmp starts as SiteGUID, the condition holds, tmp becomes
		/// ConfiguredSetButtons.SiteGUID, and that string is returned.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)
		{
			string tmp = "SiteGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetDeviceIdentifier(bool includeTableName = false)
		{
			// The returned name keeps its underscores, Set_Device_Identifier, although the method
			// name drops them. Callers must take the exact spelling from the return value, not
			// from the method name.
			string tmp = "Set_Device_Identifier";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		/// <summary>
		/// Same shape as the methods above; only the column literal differs, and SwitchGUID with
		/// the flag set becomes ConfiguredSetButtons.SwitchGUID.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string tmp = "SwitchGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string tmp = "OrganizationGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string tmp = "SubscriberGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnTCOGuid(bool includeTableName = false)
		{
			// The suffix here is spelled Guid in mixed case, unlike the GUID suffix on most other
			// columns. The string is returned as written, so any case-sensitive match against it
			// must use this spelling.
			string tmp = "TCOGuid";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetTemplateGUID(bool includeTableName = false)
		{
			string tmp = "SetTemplateGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetTypeGUID(bool includeTableName = false)
		{
			string tmp = "SetTypeGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnPortGUID(bool includeTableName = false)
		{
			// PortGUID and PortDescription below are two separate columns; each method returns
			// only its own name.
			string tmp = "PortGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnPortDescription(bool includeTableName = false)
		{
			string tmp = "PortDescription";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnFeatureKeyMapGUID(bool includeTableName = false)
		{
			string tmp = "FeatureKeyMapGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnTroubleRestorationPriority(bool includeTableName = false)
		{
			// Trouble_Restoration_Priority is a different string from the Trouble_Priority
			// returned by FnTroublePriority further down, so the two methods cannot stand in for
			// each other.
			string tmp = "Trouble_Restoration_Priority";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnIPAddress(bool includeTableName = false)
		{
			// Only the column name is returned; nothing in this class reads, checks or formats the
			// addresses stored in that column.
			string tmp = "IP_Address";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnMACAddress(bool includeTableName = false)
		{
			string tmp = "MAC_Address";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc1(bool includeTableName = false)
		{
			// Set_Misc_1 through Set_Misc_20 form a run of twenty methods that differ only in the
			// trailing number. The number is appended without zero padding, so an ordinary text
			// sort of these names puts Set_Misc_10 before Set_Misc_2.
			string tmp = "Set_Misc_1";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc2(bool includeTableName = false)
		{
			string tmp = "Set_Misc_2";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc3(bool includeTableName = false)
		{
			string tmp = "Set_Misc_3";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc4(bool includeTableName = false)
		{
			string tmp = "Set_Misc_4";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc5(bool includeTableName = false)
		{
			string tmp = "Set_Misc_5";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc6(bool includeTableName = false)
		{
			string tmp = "Set_Misc_6";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc7(bool includeTableName = false)
		{
			string tmp = "Set_Misc_7";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc8(bool includeTableName = false)
		{
			string tmp = "Set_Misc_8";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc9(bool includeTableName = false)
		{
			string tmp = "Set_Misc_9";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc10(bool includeTableName = false)
		{
			// First two-digit member of the run: Set_Misc_10 has 11 characters against 10 for
			// Set_Misc_9, and qualifying it gives a 32-character string.
			string tmp = "Set_Misc_10";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc11(bool includeTableName = false)
		{
			string tmp = "Set_Misc_11";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc12(bool includeTableName = false)
		{
			string tmp = "Set_Misc_12";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc13(bool includeTableName = false)
		{
			string tmp = "Set_Misc_13";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc14(bool includeTableName = false)
		{
			string tmp = "Set_Misc_14";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc15(bool includeTableName = false)
		{
			string tmp = "Set_Misc_15";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc16(bool includeTableName = false)
		{
			string tmp = "Set_Misc_16";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc17(bool includeTableName = false)
		{
			string tmp = "Set_Misc_17";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc18(bool includeTableName = false)
		{
			string tmp = "Set_Misc_18";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc19(bool includeTableName = false)
		{
			string tmp = "Set_Misc_19";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetMisc20(bool includeTableName = false)
		{
			// Last of the Set_Misc run; there is no Set_Misc_21 method, so code that builds these
			// names by number must stop at 20.
			string tmp = "Set_Misc_20";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetNameInSwitch(bool includeTableName = false)
		{
			// The returned literal is Set_Name_In_Switch, with underscores between all four words.
			string tmp = "Set_Name_In_Switch";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnHybridDigital(bool includeTableName = false)
		{
			string tmp = "Hybrid_Digital";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnPrimaryNumberButton(bool includeTableName = false)
		{
			string tmp = "Primary_Number_Button";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCoveragePath1(bool includeTableName = false)
		{
			// Coverage_Path_1 and Coverage_Path_2 are the only two members of this numbered pair;
			// the number follows an underscore, as in the Misc runs.
			string tmp = "Coverage_Path_1";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCoveragePath2(bool includeTableName = false)
		{
			string tmp = "Coverage_Path_2";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnEmergencyResponseLocationGUID(bool includeTableName = false)
		{
			string tmp = "EmergencyResponseLocationGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetButtonGUID(bool includeTableName = false)
		{
			// SetButtonGUID here and SetGUID below are different strings and name separate
			// columns.
			string tmp = "SetButtonGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSetGUID(bool includeTableName = false)
		{
			string tmp = "SetGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnButtonNumber(bool includeTableName = false)
		{
			// Button_Number, Button_Type and Button_Channel share the Button_ prefix but are three
			// independent methods with no shared logic beyond the common pattern.
			string tmp = "Button_Number";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnButtonType(bool includeTableName = false)
		{
			string tmp = "Button_Type";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnButtonChannel(bool includeTableName = false)
		{
			string tmp = "Button_Channel";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryLineGUID(bool includeTableName = false)
		{
			string tmp = "DirectoryLineGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnNumberPlanListingGUID(bool includeTableName = false)
		{
			string tmp = "NumberPlanListingGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
		{
			// The literal is PrimaryDirectoryLineListingGUID in camel case, while
			// FnDirectoryLineGUID and FnNumberPlanListingGUID above return their own separate
			// names.
			string tmp = "PrimaryDirectoryLineListingGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirLinePropsGUID(bool includeTableName = false)
		{
			// DirLinePropsGUID is a different string from the DirectoryLinePropertiesGUID returned
			// by FnDirectoryLinePropertiesGUID further down; each names its own column.
			string tmp = "DirLinePropsGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnTroublePriority(bool includeTableName = false)
		{
			string tmp = "Trouble_Priority";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnYearlyAuditDate(bool includeTableName = false)
		{
			// Only the column name is returned; no date value passes through here, so parsing or
			// formatting is left to the caller.
			string tmp = "Yearly_Audit_Date";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnInstallDate(bool includeTableName = false)
		{
			string tmp = "Install_Date";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnPersonnel(bool includeTableName = false)
		{
			// Personnel has no underscore or suffix, so the bare and qualified forms differ only
			// by the ConfiguredSetButtons. prefix.
			string tmp = "Personnel";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnJobDescription(bool includeTableName = false)
		{
			string tmp = "Job_Description";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnOfficeSymbol(bool includeTableName = false)
		{
			string tmp = "Office_Symbol";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnContactPhoneNumber(bool includeTableName = false)
		{
			string tmp = "Contact_Phone_Number";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnKeyWord(bool includeTableName = false)
		{
			string tmp = "Key_Word";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnPublicDisplayName(bool includeTableName = false)
		{
			// Public_Display_Name, Private_Display_Name and Long_Display_Name each have their own
			// method; none is built from another.
			string tmp = "Public_Display_Name";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnPrivateDisplayName(bool includeTableName = false)
		{
			string tmp = "Private_Display_Name";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnLongDisplayName(bool includeTableName = false)
		{
			string tmp = "Long_Display_Name";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnPublishing(bool includeTableName = false)
		{
			string tmp = "Publishing";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnAltNumber(bool includeTableName = false)
		{
			string tmp = "Alt_Number";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc1(bool includeTableName = false)
		{
			// Directory_Misc_1 through Directory_Misc_10 form a second numbered run of ten,
			// separate from the Set_Misc run and built the same way with no zero padding.
			string tmp = "Directory_Misc_1";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc2(bool includeTableName = false)
		{
			string tmp = "Directory_Misc_2";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc3(bool includeTableName = false)
		{
			string tmp = "Directory_Misc_3";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc4(bool includeTableName = false)
		{
			string tmp = "Directory_Misc_4";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc5(bool includeTableName = false)
		{
			string tmp = "Directory_Misc_5";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc6(bool includeTableName = false)
		{
			string tmp = "Directory_Misc_6";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc7(bool includeTableName = false)
		{
			string tmp = "Directory_Misc_7";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc8(bool includeTableName = false)
		{
			string tmp = "Directory_Misc_8";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc9(bool includeTableName = false)
		{
			string tmp = "Directory_Misc_9";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryMisc10(bool includeTableName = false)
		{
			// Last of the Directory_Misc run; there is no eleventh method.
			string tmp = "Directory_Misc_10";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCallAppearanceNumber(bool includeTableName = false)
		{
			// The literal is Call_Appearance_Number, with underscores, although the method name is
			// written as one word.
			string tmp = "Call_Appearance_Number";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnActiveOrSuspended(bool includeTableName = false)
		{
			string tmp = "Active_Or_Suspended";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDirectoryLinePropertiesGUID(bool includeTableName = false)
		{
			// The full spelling DirectoryLinePropertiesGUID is distinct from the shorter
			// DirLinePropsGUID above; callers have to pick the method whose string matches the
			// column they need.
			string tmp = "DirectoryLinePropertiesGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnClassOfServiceGUID(bool includeTableName = false)
		{
			// ClassOfServiceGUID, ClassOfServiceDataGUID and ClassOfServiceVoiceGUID are three
			// separate names, and the ClassOfRestriction methods below follow the same plain, Data
			// and Voice split.
			string tmp = "ClassOfServiceGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnClassOfServiceDataGUID(bool includeTableName = false)
		{
			string tmp = "ClassOfServiceDataGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnClassOfServiceVoiceGUID(bool includeTableName = false)
		{
			string tmp = "ClassOfServiceVoiceGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnClassOfRestrictionGUID(bool includeTableName = false)
		{
			string tmp = "ClassOfRestrictionGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnClassOfRestrictionDataGUID(bool includeTableName = false)
		{
			string tmp = "ClassOfRestrictionDataGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false)
		{
			string tmp = "ClassOfRestrictionVoiceGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false)
		{
			// Here the group number sits inside the name, SwitchSpeedDialGroup1GUID, with no
			// underscore, unlike the Misc runs, where the number comes last after an underscore.
			string tmp = "SwitchSpeedDialGroup1GUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false)
		{
			string tmp = "SwitchSpeedDialGroup2GUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCustomerGroup(bool includeTableName = false)
		{
			string tmp = "Customer_Group";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCustomerSubGroup(bool includeTableName = false)
		{
			string tmp = "Customer_SubGroup";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCXGRP(bool includeTableName = false)
		{
			// Returned in upper case exactly as written; the qualified form is
			// ConfiguredSetButtons.CXGRP.
			string tmp = "CXGRP";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnRAX(bool includeTableName = false)
		{
			string tmp = "RAX";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnRingType(bool includeTableName = false)
		{
			string tmp = "Ring_Type";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnPassword(bool includeTableName = false)
		{
			// Only the column name is returned; no value from that column is read or stored by
			// this class.
			string tmp = "Password";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnProfile(bool includeTableName = false)
		{
			string tmp = "Profile";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnFeaturePackageGUID(bool includeTableName = false)
		{
			string tmp = "FeaturePackageGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnILNATT(bool includeTableName = false)
		{
			// ILNATT is returned unchanged in upper case, like the other short upper-case names in
			// this class.
			string tmp = "ILNATT";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnZone(bool includeTableName = false)
		{
			string tmp = "Zone";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnKeyDialToneFeature(bool includeTableName = false)
		{
			string tmp = "Key_Dial_Tone_Feature";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCOSNameGUID(bool includeTableName = false)
		{
			// COSNameGUID is a different string from ClassOfServiceGUID above, and CORNameGUID
			// below differs from ClassOfRestrictionGUID in the same way.
			string tmp = "COSNameGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCORNameGUID(bool includeTableName = false)
		{
			string tmp = "CORNameGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnHunt(bool includeTableName = false)
		{
			string tmp = "Hunt";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPClientType(bool includeTableName = false)
		{
			// From here to FnSIPGroupType the columns share the SIP_ prefix. The method names drop
			// the underscores, so FnSIPEPName returns SIP_EP_Name and FnSIPSubDomain returns
			// SIP_Sub_Domain.
			string tmp = "SIP_Client_Type";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPEPName(bool includeTableName = false)
		{
			string tmp = "SIP_EP_Name";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPVMGName(bool includeTableName = false)
		{
			string tmp = "SIP_VMG_Name";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPDN(bool includeTableName = false)
		{
			// SIP_DN and SIP_Group_DN further down are separate columns; the qualified form of
			// this one is ConfiguredSetButtons.SIP_DN.
			string tmp = "SIP_DN";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPTimeZone(bool includeTableName = false)
		{
			string tmp = "SIP_Time_Zone";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPLocation(bool includeTableName = false)
		{
			string tmp = "SIP_Location";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPPackage(bool includeTableName = false)
		{
			string tmp = "SIP_Package";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPURI(bool includeTableName = false)
		{
			// The literal is SIP_URI in upper case; the method only supplies the column name and
			// builds no URI.
			string tmp = "SIP_URI";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPSubDomain(bool includeTableName = false)
		{
			string tmp = "SIP_Sub_Domain";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPGroupDN(bool includeTableName = false)
		{
			string tmp = "SIP_Group_DN";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSIPGroupType(bool includeTableName = false)
		{
			string tmp = "SIP_Group_Type";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCICMUser(bool includeTableName = false)
		{
			// The literal CICM_User mixes an upper-case part and a capitalised word around the
			// underscore and is returned exactly in that form.
			string tmp = "CICM_User";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnEnterprise(bool includeTableName = false)
		{
			string tmp = "Enterprise";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnLineClassCodeGUID(bool includeTableName = false)
		{
			// LineClassCodeGUID and DataLineClassCodeGUID below are separate names; the second is
			// not built from the first.
			string tmp = "LineClassCodeGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDataLineClassCodeGUID(bool includeTableName = false)
		{
			string tmp = "DataLineClassCodeGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnSwitchHuntGroup(bool includeTableName = false)
		{
			// Switch_Hunt_Group is a different string from the Hunt returned by FnHunt above.
			string tmp = "Switch_Hunt_Group";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnLHK(bool includeTableName = false)
		{
			// The run from FnLHK to FnIAPG returns short upper-case names unchanged; for example,
			// FnLHK(true) returns ConfiguredSetButtons.LHK.
			string tmp = "LHK";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnFDN(bool includeTableName = false)
		{
			string tmp = "FDN";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnDES(bool includeTableName = false)
		{
			// DES is returned as a three-letter upper-case column name, like its neighbours in
			// this run.
			string tmp = "DES";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnLNRS(bool includeTableName = false)
		{
			string tmp = "LNRS";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnLPK(bool includeTableName = false)
		{
			string tmp = "LPK";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnRCO(bool includeTableName = false)
		{
			string tmp = "RCO";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnAST(bool includeTableName = false)
		{
			string tmp = "AST";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnIAPG(bool includeTableName = false)
		{
			string tmp = "IAPG";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnVoiceMail(bool includeTableName = false)
		{
			// VoiceMail is written in camel case with no underscore, so the bare name is the same
			// as the method name without its Fn prefix.
			string tmp = "VoiceMail";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCallPickUpGroupMemberGUID(bool includeTableName = false)
		{
			// CallPickUpGroupMemberGUID and CallPickUpGroupGUID are separate columns; the intercom
			// methods below repeat the same member and group split.
			string tmp = "CallPickUpGroupMemberGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCallPickUpGroupGUID(bool includeTableName = false)
		{
			string tmp = "CallPickUpGroupGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnCPUOptions(bool includeTableName = false)
		{
			// The literal is CPU_Options, with an underscore, although the method name has none.
			string tmp = "CPU_Options";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnIntercomGroupMemberGUID(bool includeTableName = false)
		{
			string tmp = "IntercomGroupMemberGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnIntercomGroupGUID(bool includeTableName = false)
		{
			string tmp = "IntercomGroupGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		public string FnIntercomAddress(bool includeTableName = false)
		{
			// Intercom_Address uses underscores, while the two intercom GUID names above are camel
			// case; each method returns its own spelling.
			string tmp = "Intercom_Address";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
		
		public string FnAcdGroupGUID(bool includeTableName = false)
		{
			// Last column method; AcdGroupGUID uses the mixed-case Acd prefix and the upper-case
			// GUID suffix, and qualifying it gives ConfiguredSetButtons.AcdGroupGUID.
			string tmp = "AcdGroupGUID";
			
			if(includeTableName == true) {
				tmp = "ConfiguredSetButtons" + "." + tmp;
			}
			return tmp;
		}
		
	}
}
