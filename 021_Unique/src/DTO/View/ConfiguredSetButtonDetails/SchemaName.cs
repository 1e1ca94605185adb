/*
 * Returns the literal name of the ConfiguredSetButtonDetails view and of each of its columns as
 * plain strings, for callers that put these names into query text. TableOrViewName gives the view
 * name, and each Fn method gives one column name, either bare or in the qualified form view name,
 * dot, column name, depending on its flag. The class holds no fields, so every call stands alone:
 * results never depend on call order, on which instance is used, or on earlier calls.
 */
using System.Data.SqlClient;
using System.Dynamic;
using Unique.Utilities;
using System.Xml.Serialization;
using System.Data.Common;
using Newtonsoft.Json;
using Unique.DTO.View.ConfiguredSetButtonDetails;

namespace Unique.DTO.View.ConfiguredSetButtonDetails
{
  /// <summary>
  /// No fields and no constructor are declared, so every instance made with new SchemaName()
  /// behaves the same and one instance can be shared freely. Every member is an instance method, so
  /// a caller still needs an instance to call any of them.
  /// </summary>
  public class SchemaName {
    /// <summary>
    /// Each Fn method below writes out this same literal as its prefix rather than calling this
    /// method, so renaming the view means editing this string and every copy of it together.
    /// </summary>
    public string TableOrViewName() {
      return "ConfiguredSetButtonDetails";
    }

    /// <summary>
    /// Every Fn method has this shape: start from the bare column name, and only when
    /// includeTableName is true put the view name and a dot in front. Example: FnSetMainGUID()
    /// gives "SetMainGUID", while FnSetMainGUID(true) gives
    /// "ConfiguredSetButtonDetails.SetMainGUID", which is 27 characters of prefix plus the 11 of
    /// the name, 38 in all.
    /// </summary>
    public string FnSetMainGUID(bool includeTableName = false) {
      // The text is returned as written, with no brackets or quotes added in either form, so a
      // caller that needs delimited identifiers must add them itself.
      string temp = "SetMainGUID";
      // If the argument is left out it defaults to false, so the bare name is what a plain call
      // returns. The qualified form is the one to use when a query joins another source that has a
      // column of the same name.
      if (includeTableName) {
        // Concatenation builds a new string and assigns it to temp, so the literal above is left
        // unchanged for later calls.
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      // Both paths reach this single return, so the method never returns null.
      return temp;
    }
    /// <summary>
    /// Trace with true: temp starts as "SiteGUID", the branch replaces it with
    /// "ConfiguredSetButtonDetails.SiteGUID", and that string is returned. With false the branch is
    /// skipped and "SiteGUID" is returned unchanged.
    /// </summary>
    public string FnSiteGUID(bool includeTableName = false) {
      string temp = "SiteGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// The result has underscores, "Set_Device_Identifier", but the method name has none, so the
    /// column text cannot be rebuilt from method names. Match query results against the literal,
    /// not the method name.
    /// </summary>
    public string FnSetDeviceIdentifier(bool includeTableName = false) {
      string temp = "Set_Device_Identifier";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSwitchGUID(bool includeTableName = false) {
      string temp = "SwitchGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnOrganizationGUID(bool includeTableName = false) {
      string temp = "OrganizationGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSubscriberGUID(bool includeTableName = false) {
      string temp = "SubscriberGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// The other key columns here end in upper-case "GUID", but this one is spelled "TCOGuid". The
    /// literal is returned exactly as written, so any case-sensitive comparison must use this
    /// spelling.
    /// </summary>
    public string FnTCOGuid(bool includeTableName = false) {
      string temp = "TCOGuid";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetTemplateGUID(bool includeTableName = false) {
      string temp = "SetTemplateGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetTypeGUID(bool includeTableName = false) {
      string temp = "SetTypeGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// FnPortGUID and FnPortDescription are separate columns, and each returns only its own name.
    /// Selecting both takes two calls, and the flag must be passed to each call if both names
    /// should be qualified.
    /// </summary>
    public string FnPortGUID(bool includeTableName = false) {
      string temp = "PortGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnPortDescription(bool includeTableName = false) {
      string temp = "PortDescription";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnFeatureKeyMapGUID(bool includeTableName = false) {
      string temp = "FeatureKeyMapGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Returns "Trouble_Restoration_Priority". FnTroublePriority further down returns the separate
    /// column "Trouble_Priority", so the two cannot be swapped for each other.
    /// </summary>
    public string FnTroubleRestorationPriority(bool includeTableName = false) {
      string temp = "Trouble_Restoration_Priority";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// The method name drops the underscore that the column keeps: the result is "IP_Address", or
    /// "ConfiguredSetButtonDetails.IP_Address" when qualified. FnMACAddress below follows the same
    /// pattern and returns "MAC_Address".
    /// </summary>
    public string FnIPAddress(bool includeTableName = false) {
      string temp = "IP_Address";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnMACAddress(bool includeTableName = false) {
      string temp = "MAC_Address";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// FnSetMisc1 through FnSetMisc20 form a numbered run whose results differ only in the trailing
    /// number, from "Set_Misc_1" to "Set_Misc_20". The numbers have no zero padding, so a plain
    /// text sort puts "Set_Misc_10" before "Set_Misc_2".
    /// </summary>
    public string FnSetMisc1(bool includeTableName = false) {
      string temp = "Set_Misc_1";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc2(bool includeTableName = false) {
      string temp = "Set_Misc_2";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc3(bool includeTableName = false) {
      string temp = "Set_Misc_3";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc4(bool includeTableName = false) {
      string temp = "Set_Misc_4";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc5(bool includeTableName = false) {
      string temp = "Set_Misc_5";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc6(bool includeTableName = false) {
      string temp = "Set_Misc_6";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc7(bool includeTableName = false) {
      string temp = "Set_Misc_7";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc8(bool includeTableName = false) {
      string temp = "Set_Misc_8";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc9(bool includeTableName = false) {
      string temp = "Set_Misc_9";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// This is the first two-digit member of the run. "Set_Misc_10" is 11 characters against 10 for
    /// "Set_Misc_9", so the qualified form here is 27 + 11 = 38 characters.
    /// </summary>
    public string FnSetMisc10(bool includeTableName = false) {
      string temp = "Set_Misc_10";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc11(bool includeTableName = false) {
      string temp = "Set_Misc_11";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc12(bool includeTableName = false) {
      string temp = "Set_Misc_12";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc13(bool includeTableName = false) {
      string temp = "Set_Misc_13";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc14(bool includeTableName = false) {
      string temp = "Set_Misc_14";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc15(bool includeTableName = false) {
      string temp = "Set_Misc_15";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc16(bool includeTableName = false) {
      string temp = "Set_Misc_16";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc17(bool includeTableName = false) {
      string temp = "Set_Misc_17";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc18(bool includeTableName = false) {
      string temp = "Set_Misc_18";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetMisc19(bool includeTableName = false) {
      string temp = "Set_Misc_19";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// This is the last of the Set_Misc run. No FnSetMisc21 or higher is declared, so the run ends
    /// at 20 columns.
    /// </summary>
    public string FnSetMisc20(bool includeTableName = false) {
      string temp = "Set_Misc_20";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetNameInSwitch(bool includeTableName = false) {
      string temp = "Set_Name_In_Switch";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnHybridDigital(bool includeTableName = false) {
      string temp = "Hybrid_Digital";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnPrimaryNumberButton(bool includeTableName = false) {
      string temp = "Primary_Number_Button";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// FnCoveragePath1 and FnCoveragePath2 return "Coverage_Path_1" and "Coverage_Path_2". Only
    /// these two are declared, so no method exists for a third path.
    /// </summary>
    public string FnCoveragePath1(bool includeTableName = false) {
      string temp = "Coverage_Path_1";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnCoveragePath2(bool includeTableName = false) {
      string temp = "Coverage_Path_2";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnEmergencyResponseLocationGUID(bool includeTableName = false) {
      string temp = "EmergencyResponseLocationGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSetButtonGUID(bool includeTableName = false) {
      string temp = "SetButtonGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Returns "SetGUID". This is a different column from "SetMainGUID" at the top of the class and
    /// from "SetButtonGUID" just above. Calling the wrong one of these methods still returns a
    /// well-formed name, only for a different column, and nothing in this class raises an error.
    /// </summary>
    public string FnSetGUID(bool includeTableName = false) {
      string temp = "SetGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// The button columns keep underscores ("Button_Number", "Button_Type", "Button_Channel"),
    /// while the key columns around them do not. FnButtonChannel is not the same as FnChannel at
    /// the end of the class, which returns "Channel".
    /// </summary>
    public string FnButtonNumber(bool includeTableName = false) {
      string temp = "Button_Number";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnButtonType(bool includeTableName = false) {
      string temp = "Button_Type";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnButtonChannel(bool includeTableName = false) {
      string temp = "Button_Channel";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryLineGUID(bool includeTableName = false) {
      string temp = "DirectoryLineGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnNumberPlanListingGUID(bool includeTableName = false) {
      string temp = "NumberPlanListingGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false) {
      string temp = "PrimaryDirectoryLineListingGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Returns "DirLinePropsGUID". FnDirectoryLinePropertiesGUID further down returns
    /// "DirectoryLinePropertiesGUID", so the short and long spellings name two separate columns.
    /// </summary>
    public string FnDirLinePropsGUID(bool includeTableName = false) {
      string temp = "DirLinePropsGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnTroublePriority(bool includeTableName = false) {
      string temp = "Trouble_Priority";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// These methods carry no type information. "Yearly_Audit_Date" and "Install_Date" come back as
    /// plain names like any text column, so any date handling belongs to the code that reads the
    /// values.
    /// </summary>
    public string FnYearlyAuditDate(bool includeTableName = false) {
      string temp = "Yearly_Audit_Date";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnInstallDate(bool includeTableName = false) {
      string temp = "Install_Date";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnPersonnel(bool includeTableName = false) {
      string temp = "Personnel";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnJobDescription(bool includeTableName = false) {
      string temp = "Job_Description";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnOfficeSymbol(bool includeTableName = false) {
      string temp = "Office_Symbol";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnContactPhoneNumber(bool includeTableName = false) {
      string temp = "Contact_Phone_Number";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// The result splits the word as "Key_Word", with the break falling at the capital W of the
    /// method name.
    /// </summary>
    public string FnKeyWord(bool includeTableName = false) {
      string temp = "Key_Word";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Three display-name columns follow: "Public_Display_Name", "Private_Display_Name" and
    /// "Long_Display_Name". Each call returns only one of them.
    /// </summary>
    public string FnPublicDisplayName(bool includeTableName = false) {
      string temp = "Public_Display_Name";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnPrivateDisplayName(bool includeTableName = false) {
      string temp = "Private_Display_Name";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnLongDisplayName(bool includeTableName = false) {
      string temp = "Long_Display_Name";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnPublishing(bool includeTableName = false) {
      string temp = "Publishing";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnAltNumber(bool includeTableName = false) {
      string temp = "Alt_Number";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// FnDirectoryMisc1 to FnDirectoryMisc10 repeat the Set_Misc pattern with the prefix
    /// "Directory_Misc_". They stop at 10, half the length of the Set_Misc run.
    /// </summary>
    public string FnDirectoryMisc1(bool includeTableName = false) {
      string temp = "Directory_Misc_1";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryMisc2(bool includeTableName = false) {
      string temp = "Directory_Misc_2";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryMisc3(bool includeTableName = false) {
      string temp = "Directory_Misc_3";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryMisc4(bool includeTableName = false) {
      string temp = "Directory_Misc_4";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryMisc5(bool includeTableName = false) {
      string temp = "Directory_Misc_5";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryMisc6(bool includeTableName = false) {
      string temp = "Directory_Misc_6";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryMisc7(bool includeTableName = false) {
      string temp = "Directory_Misc_7";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryMisc8(bool includeTableName = false) {
      string temp = "Directory_Misc_8";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryMisc9(bool includeTableName = false) {
      string temp = "Directory_Misc_9";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// This is the last of the Directory_Misc run. Unqualified it returns "Directory_Misc_10", and
    /// with true it returns "ConfiguredSetButtonDetails.Directory_Misc_10", which is 27 + 17 = 44
    /// characters.
    /// </summary>
    public string FnDirectoryMisc10(bool includeTableName = false) {
      string temp = "Directory_Misc_10";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnCallAppearanceNumber(bool includeTableName = false) {
      string temp = "Call_Appearance_Number";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnActiveOrSuspended(bool includeTableName = false) {
      string temp = "Active_Or_Suspended";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDirectoryLinePropertiesGUID(bool includeTableName = false) {
      string temp = "DirectoryLinePropertiesGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// This method and the two after it return "ClassOfServiceGUID", "ClassOfServiceDataGUID" and
    /// "ClassOfServiceVoiceGUID". The Data and Voice forms put their word just before the "GUID"
    /// suffix, and the three ClassOfRestriction methods below follow the same pattern.
    /// </summary>
    public string FnClassOfServiceGUID(bool includeTableName = false) {
      string temp = "ClassOfServiceGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnClassOfServiceDataGUID(bool includeTableName = false) {
      string temp = "ClassOfServiceDataGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnClassOfServiceVoiceGUID(bool includeTableName = false) {
      string temp = "ClassOfServiceVoiceGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnClassOfRestrictionGUID(bool includeTableName = false) {
      string temp = "ClassOfRestrictionGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnClassOfRestrictionDataGUID(bool includeTableName = false) {
      string temp = "ClassOfRestrictionDataGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false) {
      string temp = "ClassOfRestrictionVoiceGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Here the group number sits inside the name, before "GUID", giving
    /// "SwitchSpeedDialGroup1GUID" and "SwitchSpeedDialGroup2GUID". The Misc runs differ: their
    /// number ends the name, after an underscore.
    /// </summary>
    public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false) {
      string temp = "SwitchSpeedDialGroup1GUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false) {
      string temp = "SwitchSpeedDialGroup2GUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnCustomerGroup(bool includeTableName = false) {
      string temp = "Customer_Group";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// The column mixes styles, with an underscore before "SubGroup" but none inside it. The result
    /// is "Customer_SubGroup", not "Customer_Sub_Group".
    /// </summary>
    public string FnCustomerSubGroup(bool includeTableName = false) {
      string temp = "Customer_SubGroup";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Short upper-case names such as this one and FnRAX below are returned letter for letter, with
    /// no underscores added.
    /// </summary>
    public string FnCXGRP(bool includeTableName = false) {
      string temp = "CXGRP";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnRAX(bool includeTableName = false) {
      string temp = "RAX";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnRingType(bool includeTableName = false) {
      string temp = "Ring_Type";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Only the column name is produced here. No value from any row passes through this class.
    /// </summary>
    public string FnPassword(bool includeTableName = false) {
      string temp = "Password";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnProfile(bool includeTableName = false) {
      string temp = "Profile";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnFeaturePackageGUID(bool includeTableName = false) {
      string temp = "FeaturePackageGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnILNATT(bool includeTableName = false) {
      string temp = "ILNATT";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnZone(bool includeTableName = false) {
      string temp = "Zone";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnKeyDialToneFeature(bool includeTableName = false) {
      string temp = "Key_Dial_Tone_Feature";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// "COSNameGUID" and "CORNameGUID" below differ by one letter. Each method returns its own
    /// literal, and nothing checks that a caller asked for the one it meant.
    /// </summary>
    public string FnCOSNameGUID(bool includeTableName = false) {
      string temp = "COSNameGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnCORNameGUID(bool includeTableName = false) {
      string temp = "CORNameGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnHunt(bool includeTableName = false) {
      string temp = "Hunt";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// All eleven methods from here to FnSIPGroupType return names that begin with "SIP_", with the
    /// rest split by underscores. Examples are "SIP_Client_Type", "SIP_EP_Name" and
    /// "SIP_Sub_Domain".
    /// </summary>
    public string FnSIPClientType(bool includeTableName = false) {
      string temp = "SIP_Client_Type";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSIPEPName(bool includeTableName = false) {
      string temp = "SIP_EP_Name";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSIPVMGName(bool includeTableName = false) {
      string temp = "SIP_VMG_Name";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSIPDN(bool includeTableName = false) {
      string temp = "SIP_DN";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Returns "SIP_Time_Zone". FnZone further up returns the separate column "Zone".
    /// </summary>
    public string FnSIPTimeZone(bool includeTableName = false) {
      string temp = "SIP_Time_Zone";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSIPLocation(bool includeTableName = false) {
      string temp = "SIP_Location";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSIPPackage(bool includeTableName = false) {
      string temp = "SIP_Package";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSIPURI(bool includeTableName = false) {
      string temp = "SIP_URI";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSIPSubDomain(bool includeTableName = false) {
      string temp = "SIP_Sub_Domain";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSIPGroupDN(bool includeTableName = false) {
      string temp = "SIP_Group_DN";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSIPGroupType(bool includeTableName = false) {
      string temp = "SIP_Group_Type";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnCICMUser(bool includeTableName = false) {
      string temp = "CICM_User";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnEnterprise(bool includeTableName = false) {
      string temp = "Enterprise";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// "LineClassCodeGUID" and "DataLineClassCodeGUID" below are two columns. The second is the
    /// first with "Data" in front.
    /// </summary>
    public string FnLineClassCodeGUID(bool includeTableName = false) {
      string temp = "LineClassCodeGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDataLineClassCodeGUID(bool includeTableName = false) {
      string temp = "DataLineClassCodeGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnSwitchHuntGroup(bool includeTableName = false) {
      string temp = "Switch_Hunt_Group";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// From here to FnIAPG the results are short upper-case names ("LHK", "FDN", "DES", "LNRS",
    /// "LPK", "RCO", "AST", "IAPG"), returned exactly as written.
    /// </summary>
    public string FnLHK(bool includeTableName = false) {
      string temp = "LHK";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnFDN(bool includeTableName = false) {
      string temp = "FDN";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnDES(bool includeTableName = false) {
      string temp = "DES";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnLNRS(bool includeTableName = false) {
      string temp = "LNRS";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnLPK(bool includeTableName = false) {
      string temp = "LPK";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnRCO(bool includeTableName = false) {
      string temp = "RCO";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnAST(bool includeTableName = false) {
      string temp = "AST";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnIAPG(bool includeTableName = false) {
      string temp = "IAPG";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Written as one word, "VoiceMail", with no underscore, unlike most multi-word columns in this
    /// class.
    /// </summary>
    public string FnVoiceMail(bool includeTableName = false) {
      string temp = "VoiceMail";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Member and group keys come in pairs: "CallPickUpGroupMemberGUID" with "CallPickUpGroupGUID",
    /// and below, "IntercomGroupMemberGUID" with "IntercomGroupGUID". In each pair the member name
    /// is the group name with "Member" inserted before "GUID".
    /// </summary>
    public string FnCallPickUpGroupMemberGUID(bool includeTableName = false) {
      string temp = "CallPickUpGroupMemberGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnCallPickUpGroupGUID(bool includeTableName = false) {
      string temp = "CallPickUpGroupGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Returns "CPU_Options". FnOptions near the end returns the separate column "Options".
    /// </summary>
    public string FnCPUOptions(bool includeTableName = false) {
      string temp = "CPU_Options";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnIntercomGroupMemberGUID(bool includeTableName = false) {
      string temp = "IntercomGroupMemberGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnIntercomGroupGUID(bool includeTableName = false) {
      string temp = "IntercomGroupGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnIntercomAddress(bool includeTableName = false) {
      string temp = "Intercom_Address";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Spelled in mixed case, "AcdGroupGUID", not all capitals. The literal is returned as written.
    /// </summary>
    public string FnAcdGroupGUID(bool includeTableName = false) {
      string temp = "AcdGroupGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// The location columns run from "BuildingGUID" through "Floor", "Room" and "Jack". The last
    /// three are single words with no underscore, so, for example, the qualified form of the room
    /// column is "ConfiguredSetButtonDetails.Room".
    /// </summary>
    public string FnBuildingGUID(bool includeTableName = false) {
      string temp = "BuildingGUID";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnFloor(bool includeTableName = false) {
      string temp = "Floor";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnRoom(bool includeTableName = false) {
      string temp = "Room";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnJack(bool includeTableName = false) {
      string temp = "Jack";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// A third numbered run, from "Connectivity_Misc_1" to "Connectivity_Misc_3", built like the
    /// Set_Misc and Directory_Misc runs but only three members long.
    /// </summary>
    public string FnConnectivityMisc1(bool includeTableName = false) {
      string temp = "Connectivity_Misc_1";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnConnectivityMisc2(bool includeTableName = false) {
      string temp = "Connectivity_Misc_2";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnConnectivityMisc3(bool includeTableName = false) {
      string temp = "Connectivity_Misc_3";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnBFTN(bool includeTableName = false) {
      string temp = "BFTN";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// Returned as "PrimaryExtension" with no underscore, while FnPrimaryNumberButton earlier
    /// returns "Primary_Number_Button". Both styles appear side by side, so check the literal of
    /// each method rather than assuming a pattern.
    /// </summary>
    public string FnPrimaryExtension(bool includeTableName = false) {
      string temp = "PrimaryExtension";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnOptions(bool includeTableName = false) {
      string temp = "Options";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnLCC(bool includeTableName = false) {
      string temp = "LCC";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// "Expansion_Module" and "Expansion_Module_Count" are two columns. The second is the first
    /// with "_Count" added, so matching on the shorter name as a prefix would also match the longer
    /// one.
    /// </summary>
    public string FnExpansionModule(bool includeTableName = false) {
      string temp = "Expansion_Module";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    public string FnExpansionModuleCount(bool includeTableName = false) {
      string temp = "Expansion_Module_Count";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
    /// <summary>
    /// This is the last member: it returns "Channel", or "ConfiguredSetButtonDetails.Channel" with
    /// true. No member of this class lists or loops over the column names, so a caller that wants
    /// every column must call each method itself.
    /// </summary>
    public string FnChannel(bool includeTableName = false) {
      string temp = "Channel";
      if (includeTableName) {
        temp = "ConfiguredSetButtonDetails." + temp;
      }
      return temp;
    }
  }
}
