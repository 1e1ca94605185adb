/*
 * Produces the same ConfiguredSetButtonProperties column names as SchemaDef, but through instance
 * methods that can prefix each name with the table or view name and a dot, for places where a
 * column must be qualified by its source. Every Fn method follows one pattern: start from the bare
 * column text and, when includeTableName is true, prepend "ConfiguredSetButtonProperties."; the
 * default of false returns the bare name. The class holds no fields, so one instance can be shared
 * and calls can come in any order. The literals are repeated here rather than read from SchemaDef,
 * so a column rename has to be made in both files and in TableOrViewName.
 */
using Unique.DTO;

namespace Unique.DTO.View.ConfiguredSetButtonProperties
{
	/// <summary>
	/// Unlike SchemaDef, these names come from instance methods, so a caller first creates a
	/// SchemaName. The class keeps no state, so every instance returns the same strings.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare name with no schema part or delimiter. Its text matches
		/// SchemaDef.TableOrViewName but is a separate literal, and the Fn methods below do not
		/// call this method when they build a qualified name.
		/// </summary>
		public string TableOrViewName() {
			return "ConfiguredSetButtonProperties"; 
		}

		/// <summary>
		/// For example, FnSetButtonGUID() and FnSetButtonGUID(false) both return "SetButtonGUID",
		/// while FnSetButtonGUID(true) returns "ConfiguredSetButtonProperties.SetButtonGUID". Every
		/// other Fn method gives the same two forms for its own column.
		/// </summary>
		public string FnSetButtonGUID(bool includeTableName = false) {
			string fn = "SetButtonGUID";
			// The prefix is a literal joined with a dot, not a call to TableOrViewName, so the
			// qualified form and TableOrViewName stay equal only while both literals do. No
			// brackets or quotes are added around either part.
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// Each method here matches the Fd constant with the same suffix, so this bare text equals
		/// SchemaDef.FdSetGUID.
		/// </summary>
		public string FnSetGUID(bool includeTableName = false) {
			string fn = "SetGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// The column text keeps its underscores even though the method name drops them:
		/// FnButtonNumber(true) yields "ConfiguredSetButtonProperties.Button_Number", so a column
		/// name cannot be rebuilt from a method name.
		/// </summary>
		public string FnButtonNumber(bool includeTableName = false) {
			string fn = "Button_Number";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnButtonType(bool includeTableName = false) {
			string fn = "Button_Type";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnButtonChannel(bool includeTableName = false) {
			string fn = "Button_Channel";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// FnDirectoryLineGUID, FnNumberPlanListingGUID and FnPrimaryDirectoryLineListingGUID
		/// return three different columns. All of them return string, so the compiler cannot catch
		/// a mix-up between them.
		/// </summary>
		public string FnDirectoryLineGUID(bool includeTableName = false) {
			string fn = "DirectoryLineGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnNumberPlanListingGUID(bool includeTableName = false) {
			string fn = "NumberPlanListingGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false) {
			string fn = "PrimaryDirectoryLineListingGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// Returns "DirLinePropsGUID", which is a different column from the one
		/// FnDirectoryLinePropertiesGUID returns further down, even though the names read alike.
		/// </summary>
		public string FnDirLinePropsGUID(bool includeTableName = false) {
			string fn = "DirLinePropsGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnTroublePriority(bool includeTableName = false) {
			string fn = "Trouble_Priority";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// Only the column name is produced here; nothing in this class knows the column's type or
		/// the format of its values.
		/// </summary>
		public string FnYearlyAuditDate(bool includeTableName = false) {
			string fn = "Yearly_Audit_Date";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnInstallDate(bool includeTableName = false) {
			string fn = "Install_Date";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnPersonnel(bool includeTableName = false) {
			string fn = "Personnel";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnJobDescription(bool includeTableName = false) {
			string fn = "Job_Description";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnOfficeSymbol(bool includeTableName = false) {
			string fn = "Office_Symbol";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnContactPhoneNumber(bool includeTableName = false) {
			string fn = "Contact_Phone_Number";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnKeyWord(bool includeTableName = false) {
			string fn = "Key_Word";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnPublicDisplayName(bool includeTableName = false) {
			string fn = "Public_Display_Name";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnPrivateDisplayName(bool includeTableName = false) {
			string fn = "Private_Display_Name";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnLongDisplayName(bool includeTableName = false) {
			string fn = "Long_Display_Name";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnPublishing(bool includeTableName = false) {
			string fn = "Publishing";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnAltNumber(bool includeTableName = false) {
			string fn = "Alt_Number";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// The ten Misc methods are written out one per number and differ only in the trailing
		/// digit of the literal; no method takes an index.
		/// </summary>
		public string FnDirectoryMisc1(bool includeTableName = false) {
			string fn = "Directory_Misc_1";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDirectoryMisc2(bool includeTableName = false) {
			string fn = "Directory_Misc_2";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDirectoryMisc3(bool includeTableName = false) {
			string fn = "Directory_Misc_3";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDirectoryMisc4(bool includeTableName = false) {
			string fn = "Directory_Misc_4";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDirectoryMisc5(bool includeTableName = false) {
			string fn = "Directory_Misc_5";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDirectoryMisc6(bool includeTableName = false) {
			string fn = "Directory_Misc_6";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDirectoryMisc7(bool includeTableName = false) {
			string fn = "Directory_Misc_7";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDirectoryMisc8(bool includeTableName = false) {
			string fn = "Directory_Misc_8";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDirectoryMisc9(bool includeTableName = false) {
			string fn = "Directory_Misc_9";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// The suffix 10 has no zero padding, so when sorted as plain text "Directory_Misc_10"
		/// comes before "Directory_Misc_2" rather than after "Directory_Misc_9".
		/// </summary>
		public string FnDirectoryMisc10(bool includeTableName = false) {
			string fn = "Directory_Misc_10";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// Because the parameter defaults to false, a plain call gives the unqualified name, and
		/// callers must pass true explicitly wherever the same column name could come from more
		/// than one source.
		/// </summary>
		public string FnCallAppearanceNumber(bool includeTableName = false) {
			string fn = "Call_Appearance_Number";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnActiveOrSuspended(bool includeTableName = false) {
			string fn = "Active_Or_Suspended";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDirectoryLinePropertiesGUID(bool includeTableName = false) {
			string fn = "DirectoryLinePropertiesGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSwitchGUID(bool includeTableName = false) {
			string fn = "SwitchGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnPortGUID(bool includeTableName = false) {
			string fn = "PortGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// Six class-of-service and class-of-restriction methods follow, split into general, Data
		/// and Voice variants, each with its own column; for example,
		/// FnClassOfServiceVoiceGUID(true) gives
		/// "ConfiguredSetButtonProperties.ClassOfServiceVoiceGUID".
		/// </summary>
		public string FnClassOfServiceGUID(bool includeTableName = false) {
			string fn = "ClassOfServiceGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnClassOfServiceDataGUID(bool includeTableName = false) {
			string fn = "ClassOfServiceDataGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnClassOfServiceVoiceGUID(bool includeTableName = false) {
			string fn = "ClassOfServiceVoiceGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnClassOfRestrictionGUID(bool includeTableName = false) {
			string fn = "ClassOfRestrictionGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnClassOfRestrictionDataGUID(bool includeTableName = false) {
			string fn = "ClassOfRestrictionDataGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false) {
			string fn = "ClassOfRestrictionVoiceGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// The two speed-dial group methods differ only by the digit 1 or 2, which sits inside the
		/// name rather than at its end: "SwitchSpeedDialGroup1GUID".
		/// </summary>
		public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false) {
			string fn = "SwitchSpeedDialGroup1GUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false) {
			string fn = "SwitchSpeedDialGroup2GUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnCustomerGroup(bool includeTableName = false) {
			string fn = "Customer_Group";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnCustomerSubGroup(bool includeTableName = false) {
			string fn = "Customer_SubGroup";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// Short upper-case names such as "CXGRP" are returned exactly as written, since the prefix
		/// step adds text only at the start of the string.
		/// </summary>
		public string FnCXGRP(bool includeTableName = false) {
			string fn = "CXGRP";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnRAX(bool includeTableName = false) {
			string fn = "RAX";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnRingType(bool includeTableName = false) {
			string fn = "Ring_Type";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// Returns only the column name "Password"; no column value passes through this class.
		/// </summary>
		public string FnPassword(bool includeTableName = false) {
			string fn = "Password";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnProfile(bool includeTableName = false) {
			string fn = "Profile";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnFeaturePackageGUID(bool includeTableName = false) {
			string fn = "FeaturePackageGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnILNATT(bool includeTableName = false) {
			string fn = "ILNATT";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnZone(bool includeTableName = false) {
			string fn = "Zone";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnKeyDialToneFeature(bool includeTableName = false) {
			string fn = "Key_Dial_Tone_Feature";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// "COSNameGUID" and "CORNameGUID" are columns separate from the ClassOfService and
		/// ClassOfRestriction GUID columns above.
		/// </summary>
		public string FnCOSNameGUID(bool includeTableName = false) {
			string fn = "COSNameGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnCORNameGUID(bool includeTableName = false) {
			string fn = "CORNameGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnHunt(bool includeTableName = false) {
			string fn = "Hunt";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// The SIP methods from here through FnSIPGroupType keep the upper-case SIP part in the
		/// column text; for example, FnSIPTimeZone() returns "SIP_Time_Zone".
		/// </summary>
		public string FnSIPClientType(bool includeTableName = false) {
			string fn = "SIP_Client_Type";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPEPName(bool includeTableName = false) {
			string fn = "SIP_EP_Name";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPVMGName(bool includeTableName = false) {
			string fn = "SIP_VMG_Name";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPDN(bool includeTableName = false) {
			string fn = "SIP_DN";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPTimeZone(bool includeTableName = false) {
			string fn = "SIP_Time_Zone";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPLocation(bool includeTableName = false) {
			string fn = "SIP_Location";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPPackage(bool includeTableName = false) {
			string fn = "SIP_Package";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPURI(bool includeTableName = false) {
			string fn = "SIP_URI";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPSubDomain(bool includeTableName = false) {
			string fn = "SIP_Sub_Domain";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPGroupDN(bool includeTableName = false) {
			string fn = "SIP_Group_DN";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSIPGroupType(bool includeTableName = false) {
			string fn = "SIP_Group_Type";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnCICMUser(bool includeTableName = false) {
			string fn = "CICM_User";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnEnterprise(bool includeTableName = false) {
			string fn = "Enterprise";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnLineClassCodeGUID(bool includeTableName = false) {
			string fn = "LineClassCodeGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDataLineClassCodeGUID(bool includeTableName = false) {
			string fn = "DataLineClassCodeGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnSwitchHuntGroup(bool includeTableName = false) {
			string fn = "Switch_Hunt_Group";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnLHK(bool includeTableName = false) {
			string fn = "LHK";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnFDN(bool includeTableName = false) {
			string fn = "FDN";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnDES(bool includeTableName = false) {
			string fn = "DES";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnLNRS(bool includeTableName = false) {
			string fn = "LNRS";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnLPK(bool includeTableName = false) {
			string fn = "LPK";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnRCO(bool includeTableName = false) {
			string fn = "RCO";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnAST(bool includeTableName = false) {
			string fn = "AST";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnIAPG(bool includeTableName = false) {
			string fn = "IAPG";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnVoiceMail(bool includeTableName = false) {
			string fn = "VoiceMail";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// The member and group columns are distinct: FnCallPickUpGroupMemberGUID returns
		/// "CallPickUpGroupMemberGUID" and FnCallPickUpGroupGUID returns "CallPickUpGroupGUID". The
		/// intercom pair further down is split the same way.
		/// </summary>
		public string FnCallPickUpGroupMemberGUID(bool includeTableName = false) {
			string fn = "CallPickUpGroupMemberGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnCallPickUpGroupGUID(bool includeTableName = false) {
			string fn = "CallPickUpGroupGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// The column text is "CPU_Options" with an underscore, while the neighbouring names have
		/// none, so the spelling cannot be inferred from nearby methods.
		/// </summary>
		public string FnCPUOptions(bool includeTableName = false) {
			string fn = "CPU_Options";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnIntercomGroupMemberGUID(bool includeTableName = false) {
			string fn = "IntercomGroupMemberGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		public string FnIntercomGroupGUID(bool includeTableName = false) {
			string fn = "IntercomGroupGUID";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}

		/// <summary>
		/// This is the last method and pairs with SchemaDef.FdIntercomAddress, so a new column
		/// needs both a new constant there and a new method here with the same prefix step.
		/// </summary>
		public string FnIntercomAddress(bool includeTableName = false) {
			string fn = "Intercom_Address";
			if (includeTableName) {fn = "ConfiguredSetButtonProperties." + fn;}
			return fn;
		}
	}
}
