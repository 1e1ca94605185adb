/*
 * Supplies the name of the ConfiguredSetDevice view and the names of its columns as strings, so
 * other code can build SQL text or read result columns without typing those names by hand. The
 * class holds no state. Each column method starts from a fixed column name and, when its flag is
 * true, puts the view name and a dot in front to give a qualified name for joins or for queries
 * where the same column name comes from more than one source. TableOrViewName returns the bare
 * view name, but the column methods do not call it; they repeat the same literal, so renaming the
 * view means editing every method. No method quotes, brackets or escapes what it returns.
 */
namespace Unique.DTO.View.ConfiguredSetDevice {
    
    
    /// <summary>
    /// There are no fields and no constructor logic, so the result of any call depends only on its
    /// argument. A fresh instance and a long-lived one behave the same, and calls can happen in any
    /// order.
    /// </summary>
    public class SchemaName {
        
        /// <summary>
        /// Returns the name without any schema or owner prefix. The prefix used in the column
        /// methods below comes from their own literals, not from this method, so keep the two in
        /// step by hand.
        /// </summary>
        public string TableOrViewName() {
            return "ConfiguredSetDevice";
        }
        /// <summary>
        /// Called with no argument this gives "GUID"; called with true it gives
        /// "ConfiguredSetDevice.GUID". Every column method below follows this same two-step shape:
        /// set the bare name, then optionally prefix it.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            // The bare column name is assigned first, so the unqualified result is exactly this
            // literal and the qualified result is always derived from it.
            string retStr = "GUID";
            // When the flag is false, this branch is skipped and the literal above is returned
            // unchanged; there is no third form, such as a schema-qualified one.
            if (includeTableName) {
                // Concatenation makes a new string and leaves the literal untouched, so calling
                // again with true gives the same single prefix and never
                // "ConfiguredSetDevice.ConfiguredSetDevice.GUID".
                retStr = "ConfiguredSetDevice." + retStr;
            }
            // Both branches meet at this single return, so the method can never return null.
            return retStr;
        }
        /// <summary>
        /// FnSiteGUID(true) yields "ConfiguredSetDevice.SiteGUID"; FnSiteGUID() yields "SiteGUID".
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false) {
            string retStr = "SiteGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Same pattern; the qualified form is "ConfiguredSetDevice.SwitchGUID".
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false) {
            string retStr = "SwitchGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// With true this yields "ConfiguredSetDevice.OrganizationGUID", 36 characters: 19 for the
        /// view name, 1 for the dot, 16 for the column.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false) {
            string retStr = "OrganizationGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns the column name only, never a value read from the view.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false) {
            string retStr = "SubscriberGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The qualified result is the 20-character prefix "ConfiguredSetDevice." plus
        /// "SetTemplateGUID".
        /// </summary>
        public string FnSetTemplateGUID(bool includeTableName = false) {
            string retStr = "SetTemplateGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// With the default argument the result is "SetTypeGUID", with nothing in front.
        /// </summary>
        public string FnSetTypeGUID(bool includeTableName = false) {
            string retStr = "SetTypeGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The method name drops the underscores that the column name keeps: FnSetNameInSwitch
        /// returns "Set_Name_In_Switch". Column names therefore cannot be worked out mechanically
        /// from method names; read the literal.
        /// </summary>
        public string FnSetNameInSwitch(bool includeTableName = false) {
            string retStr = "Set_Name_In_Switch";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Another name whose literal keeps underscores that the method name leaves out; qualified,
        /// it is "ConfiguredSetDevice.Primary_Number_Button".
        /// </summary>
        public string FnPrimaryNumberButton(bool includeTableName = false) {
            string retStr = "Primary_Number_Button";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Plain pattern; the bare name and the method name match apart from the Fn prefix.
        /// </summary>
        public string FnNumberPlanListingGUID(bool includeTableName = false) {
            string retStr = "NumberPlanListingGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// FnPortGUID(true) gives "ConfiguredSetDevice.PortGUID". The related FnPortDescription
        /// further down names a separate column.
        /// </summary>
        public string FnPortGUID(bool includeTableName = false) {
            string retStr = "PortGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// One of the longest bare names here; qualified, it becomes
        /// "ConfiguredSetDevice.EmergencyResponseLocationGUID".
        /// </summary>
        public string FnEmergencyResponseLocationGUID(bool includeTableName = false) {
            string retStr = "EmergencyResponseLocationGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Active_Or_Suspended", as with the other multi-word names that are
        /// not GUID columns.
        /// </summary>
        public string FnActiveOrSuspended(bool includeTableName = false) {
            string retStr = "Active_Or_Suspended";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// With true this yields "ConfiguredSetDevice.FeatureKeyMapGUID".
        /// </summary>
        public string FnFeatureKeyMapGUID(bool includeTableName = false) {
            string retStr = "FeatureKeyMapGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The literal spells "CallPickUpGroupGUID" with a capital U in "Up", and it must be
        /// matched exactly wherever the name is compared case-sensitively.
        /// </summary>
        public string FnCallPickUpGroupGUID(bool includeTableName = false) {
            string retStr = "CallPickUpGroupGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// ClassOfServiceGUID and COSNameGUID, returned by the next method, are two different
        /// columns, so pick the one the query needs.
        /// </summary>
        public string FnClassOfServiceGUID(bool includeTableName = false) {
            string retStr = "ClassOfServiceGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returned as written, with "COS" in capitals; no expansion happens here.
        /// </summary>
        public string FnCOSNameGUID(bool includeTableName = false) {
            string retStr = "COSNameGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Paired with FnCORNameGUID below in the same way the two ClassOfService methods are
        /// paired above.
        /// </summary>
        public string FnClassOfRestrictionGUID(bool includeTableName = false) {
            string retStr = "ClassOfRestrictionGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returned as written, with "COR" in capitals.
        /// </summary>
        public string FnCORNameGUID(bool includeTableName = false) {
            string retStr = "CORNameGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Qualified result: "ConfiguredSetDevice.LineClassCodeGUID".
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false) {
            string retStr = "LineClassCodeGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The Data and Voice variants of ClassOfService and ClassOfRestriction are each their own
        /// column with their own method, not derived from the base names.
        /// </summary>
        public string FnClassOfServiceDataGUID(bool includeTableName = false) {
            string retStr = "ClassOfServiceDataGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Qualified result: "ConfiguredSetDevice.ClassOfRestrictionDataGUID".
        /// </summary>
        public string FnClassOfRestrictionDataGUID(bool includeTableName = false) {
            string retStr = "ClassOfRestrictionDataGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The "Data" word comes first here, "DataLineClassCodeGUID", unlike the ClassOf...Data
        /// names where it comes last.
        /// </summary>
        public string FnDataLineClassCodeGUID(bool includeTableName = false) {
            string retStr = "DataLineClassCodeGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Qualified result: "ConfiguredSetDevice.ClassOfServiceVoiceGUID".
        /// </summary>
        public string FnClassOfServiceVoiceGUID(bool includeTableName = false) {
            string retStr = "ClassOfServiceVoiceGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Qualified result: "ConfiguredSetDevice.ClassOfRestrictionVoiceGUID".
        /// </summary>
        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false) {
            string retStr = "ClassOfRestrictionVoiceGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The group number sits inside the name, "SwitchSpeedDialGroup1GUID", not at the end. Only
        /// groups 1 and 2 have methods in this class.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false) {
            string retStr = "SwitchSpeedDialGroup1GUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Differs from the previous method only by the digit 2.
        /// </summary>
        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false) {
            string retStr = "SwitchSpeedDialGroup2GUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Customer_Group".
        /// </summary>
        public string FnCustomerGroup(bool includeTableName = false) {
            string retStr = "Customer_Group";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Note the capital G in "Customer_SubGroup"; the next character after the underscore is
        /// "Sub", not "Sub_".
        /// </summary>
        public string FnCustomerSubGroup(bool includeTableName = false) {
            string retStr = "Customer_SubGroup";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returned in capitals exactly as shown, with no expansion; qualified, it is
        /// "ConfiguredSetDevice.CXGRP".
        /// </summary>
        public string FnCXGRP(bool includeTableName = false) {
            string retStr = "CXGRP";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Short all-caps name returned as is.
        /// </summary>
        public string FnRAX(bool includeTableName = false) {
            string retStr = "RAX";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Ring_Type".
        /// </summary>
        public string FnRingType(bool includeTableName = false) {
            string retStr = "Ring_Type";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns only the text "Password" as a column name; the method never reads or handles any
        /// stored value.
        /// </summary>
        public string FnPassword(bool includeTableName = false) {
            string retStr = "Password";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Qualified result: "ConfiguredSetDevice.Profile".
        /// </summary>
        public string FnProfile(bool includeTableName = false) {
            string retStr = "Profile";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Qualified result: "ConfiguredSetDevice.FeaturePackageGUID".
        /// </summary>
        public string FnFeaturePackageGUID(bool includeTableName = false) {
            string retStr = "FeaturePackageGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// All-caps name returned exactly as written.
        /// </summary>
        public string FnILNATT(bool includeTableName = false) {
            string retStr = "ILNATT";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Single-word literal "Zone"; qualified, it is "ConfiguredSetDevice.Zone".
        /// </summary>
        public string FnZone(bool includeTableName = false) {
            string retStr = "Zone";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Key_Dial_Tone_Feature".
        /// </summary>
        public string FnKeyDialToneFeature(bool includeTableName = false) {
            string retStr = "Key_Dial_Tone_Feature";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Single-word literal "Hunt". FnSwitchHuntGroup further down names a different column.
        /// </summary>
        public string FnHunt(bool includeTableName = false) {
            string retStr = "Hunt";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// First of a run of names that share the "SIP_" prefix in the literal; the method names
        /// drop that underscore, for example FnSIPClientType returns "SIP_Client_Type".
        /// </summary>
        public string FnSIPClientType(bool includeTableName = false) {
            string retStr = "SIP_Client_Type";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "SIP_EP_Name"; the two-letter middle part is kept exactly as written.
        /// </summary>
        public string FnSIPEPName(bool includeTableName = false) {
            string retStr = "SIP_EP_Name";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "SIP_VMG_Name".
        /// </summary>
        public string FnSIPVMGName(bool includeTableName = false) {
            string retStr = "SIP_VMG_Name";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "SIP_DN"; qualified, it is "ConfiguredSetDevice.SIP_DN".
        /// </summary>
        public string FnSIPDN(bool includeTableName = false) {
            string retStr = "SIP_DN";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The literal has three words after the prefix: "SIP_Time_Zone".
        /// </summary>
        public string FnSIPTimeZone(bool includeTableName = false) {
            string retStr = "SIP_Time_Zone";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "SIP_Location".
        /// </summary>
        public string FnSIPLocation(bool includeTableName = false) {
            string retStr = "SIP_Location";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "SIP_Package".
        /// </summary>
        public string FnSIPPackage(bool includeTableName = false) {
            string retStr = "SIP_Package";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "SIP_URI".
        /// </summary>
        public string FnSIPURI(bool includeTableName = false) {
            string retStr = "SIP_URI";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The literal splits "Sub_Domain" into two words, while the method name runs them together
        /// as "SubDomain".
        /// </summary>
        public string FnSIPSubDomain(bool includeTableName = false) {
            string retStr = "SIP_Sub_Domain";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "SIP_Group_DN".
        /// </summary>
        public string FnSIPGroupDN(bool includeTableName = false) {
            string retStr = "SIP_Group_DN";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "SIP_Group_Type", which closes the SIP run.
        /// </summary>
        public string FnSIPGroupType(bool includeTableName = false) {
            string retStr = "SIP_Group_Type";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "CICM_User", keeping the underscore that the method name leaves out.
        /// </summary>
        public string FnCICMUser(bool includeTableName = false) {
            string retStr = "CICM_User";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Single-word literal "Enterprise".
        /// </summary>
        public string FnEnterprise(bool includeTableName = false) {
            string retStr = "Enterprise";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Switch_Hunt_Group".
        /// </summary>
        public string FnSwitchHuntGroup(bool includeTableName = false) {
            string retStr = "Switch_Hunt_Group";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The following short all-caps names, from LHK to IAPG, are each returned exactly as
        /// written, with no mapping or lookup.
        /// </summary>
        public string FnLHK(bool includeTableName = false) {
            string retStr = "LHK";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "FDN"; qualified, it is "ConfiguredSetDevice.FDN".
        /// </summary>
        public string FnFDN(bool includeTableName = false) {
            string retStr = "FDN";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "DES", a column name string only.
        /// </summary>
        public string FnDES(bool includeTableName = false) {
            string retStr = "DES";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "LNRS".
        /// </summary>
        public string FnLNRS(bool includeTableName = false) {
            string retStr = "LNRS";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "LPK".
        /// </summary>
        public string FnLPK(bool includeTableName = false) {
            string retStr = "LPK";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "RCO".
        /// </summary>
        public string FnRCO(bool includeTableName = false) {
            string retStr = "RCO";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "AST".
        /// </summary>
        public string FnAST(bool includeTableName = false) {
            string retStr = "AST";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "IAPG".
        /// </summary>
        public string FnIAPG(bool includeTableName = false) {
            string retStr = "IAPG";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The literal is "VoiceMail" with no underscore, unlike most multi-word names that are not
        /// GUID columns.
        /// </summary>
        public string FnVoiceMail(bool includeTableName = false) {
            string retStr = "VoiceMail";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Set_Device_Identifier".
        /// </summary>
        public string FnSetDeviceIdentifier(bool includeTableName = false) {
            string retStr = "Set_Device_Identifier";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The suffix here is "Guid" in mixed case, unlike the "GUID" used by the other key
        /// columns. Keep it as written, because a case-sensitive match against "TCOGUID" would not
        /// find it.
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false) {
            string retStr = "TCOGuid";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// No underscore in "PortDescription". It is a separate column from the one FnPortGUID
        /// names.
        /// </summary>
        public string FnPortDescription(bool includeTableName = false) {
            string retStr = "PortDescription";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Qualified result: "ConfiguredSetDevice.PendingScripts".
        /// </summary>
        public string FnPendingScripts(bool includeTableName = false) {
            string retStr = "PendingScripts";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Longer cousin of FnTroublePriority further down; each returns its own column name.
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false) {
            string retStr = "Trouble_Restoration_Priority";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "IP_Address", with the underscore that the method name leaves out.
        /// </summary>
        public string FnIPAddress(bool includeTableName = false) {
            string retStr = "IP_Address";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "MAC_Address".
        /// </summary>
        public string FnMACAddress(bool includeTableName = false) {
            string retStr = "MAC_Address";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// First of twenty numbered columns running from Set_Misc_1 to Set_Misc_20. The numbers
        /// have no zero padding, so an ordinal sort of the names puts "Set_Misc_10" before
        /// "Set_Misc_2".
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false) {
            string retStr = "Set_Misc_1";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 2 of 20.
        /// </summary>
        public string FnSetMisc2(bool includeTableName = false) {
            string retStr = "Set_Misc_2";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 3 of 20.
        /// </summary>
        public string FnSetMisc3(bool includeTableName = false) {
            string retStr = "Set_Misc_3";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 4 of 20.
        /// </summary>
        public string FnSetMisc4(bool includeTableName = false) {
            string retStr = "Set_Misc_4";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 5 of 20.
        /// </summary>
        public string FnSetMisc5(bool includeTableName = false) {
            string retStr = "Set_Misc_5";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 6 of 20.
        /// </summary>
        public string FnSetMisc6(bool includeTableName = false) {
            string retStr = "Set_Misc_6";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 7 of 20.
        /// </summary>
        public string FnSetMisc7(bool includeTableName = false) {
            string retStr = "Set_Misc_7";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 8 of 20.
        /// </summary>
        public string FnSetMisc8(bool includeTableName = false) {
            string retStr = "Set_Misc_8";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 9 of 20, the last with a single digit.
        /// </summary>
        public string FnSetMisc9(bool includeTableName = false) {
            string retStr = "Set_Misc_9";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// First two-digit suffix; qualified, it is "ConfiguredSetDevice.Set_Misc_10".
        /// </summary>
        public string FnSetMisc10(bool includeTableName = false) {
            string retStr = "Set_Misc_10";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 11 of 20.
        /// </summary>
        public string FnSetMisc11(bool includeTableName = false) {
            string retStr = "Set_Misc_11";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 12 of 20.
        /// </summary>
        public string FnSetMisc12(bool includeTableName = false) {
            string retStr = "Set_Misc_12";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 13 of 20.
        /// </summary>
        public string FnSetMisc13(bool includeTableName = false) {
            string retStr = "Set_Misc_13";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 14 of 20.
        /// </summary>
        public string FnSetMisc14(bool includeTableName = false) {
            string retStr = "Set_Misc_14";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 15 of 20.
        /// </summary>
        public string FnSetMisc15(bool includeTableName = false) {
            string retStr = "Set_Misc_15";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 16 of 20.
        /// </summary>
        public string FnSetMisc16(bool includeTableName = false) {
            string retStr = "Set_Misc_16";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 17 of 20.
        /// </summary>
        public string FnSetMisc17(bool includeTableName = false) {
            string retStr = "Set_Misc_17";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 18 of 20.
        /// </summary>
        public string FnSetMisc18(bool includeTableName = false) {
            string retStr = "Set_Misc_18";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered column 19 of 20.
        /// </summary>
        public string FnSetMisc19(bool includeTableName = false) {
            string retStr = "Set_Misc_19";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Last of the Set_Misc run. No method here builds these names from a number, so each is
        /// reached only through its own method.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false) {
            string retStr = "Set_Misc_20";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Hybrid_Digital".
        /// </summary>
        public string FnHybridDigital(bool includeTableName = false) {
            string retStr = "Hybrid_Digital";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Only paths 1 and 2 have methods, and each number sits after a trailing underscore:
        /// "Coverage_Path_1".
        /// </summary>
        public string FnCoveragePath1(bool includeTableName = false) {
            string retStr = "Coverage_Path_1";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Same as the previous method apart from the digit.
        /// </summary>
        public string FnCoveragePath2(bool includeTableName = false) {
            string retStr = "Coverage_Path_2";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Qualified result: "ConfiguredSetDevice.PrimaryDirectoryLineListingGUID".
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false) {
            string retStr = "PrimaryDirectoryLineListingGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Qualified result: "ConfiguredSetDevice.SetButtonGUID".
        /// </summary>
        public string FnSetButtonGUID(bool includeTableName = false) {
            string retStr = "SetButtonGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The literal uses the short form "DirLinePropsGUID" exactly as shown.
        /// </summary>
        public string FnDirLinePropsGUID(bool includeTableName = false) {
            string retStr = "DirLinePropsGUID";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "Trouble_Priority", a different column from "Trouble_Restoration_Priority".
        /// </summary>
        public string FnTroublePriority(bool includeTableName = false) {
            string retStr = "Trouble_Priority";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Gives the column name only; date formatting or parsing happens wherever the value is
        /// read, not here.
        /// </summary>
        public string FnYearlyAuditDate(bool includeTableName = false) {
            string retStr = "Yearly_Audit_Date";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Install_Date".
        /// </summary>
        public string FnInstallDate(bool includeTableName = false) {
            string retStr = "Install_Date";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Single-word literal "Personnel".
        /// </summary>
        public string FnPersonnel(bool includeTableName = false) {
            string retStr = "Personnel";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Job_Description".
        /// </summary>
        public string FnJobDescription(bool includeTableName = false) {
            string retStr = "Job_Description";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Office_Symbol".
        /// </summary>
        public string FnOfficeSymbol(bool includeTableName = false) {
            string retStr = "Office_Symbol";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Contact_Phone_Number".
        /// </summary>
        public string FnContactPhoneNumber(bool includeTableName = false) {
            string retStr = "Contact_Phone_Number";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// The literal splits "Key_Word" into two words, though the method name writes it as
        /// "KeyWord".
        /// </summary>
        public string FnKeyWord(bool includeTableName = false) {
            string retStr = "Key_Word";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// First of three display-name columns: Public, Private and Long.
        /// </summary>
        public string FnPublicDisplayName(bool includeTableName = false) {
            string retStr = "Public_Display_Name";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "Private_Display_Name".
        /// </summary>
        public string FnPrivateDisplayName(bool includeTableName = false) {
            string retStr = "Private_Display_Name";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Returns "Long_Display_Name".
        /// </summary>
        public string FnLongDisplayName(bool includeTableName = false) {
            string retStr = "Long_Display_Name";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Single-word literal "Publishing".
        /// </summary>
        public string FnPublishing(bool includeTableName = false) {
            string retStr = "Publishing";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Underscored literal "Alt_Number".
        /// </summary>
        public string FnAltNumber(bool includeTableName = false) {
            string retStr = "Alt_Number";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// First of ten numbered columns, Directory_Misc_1 to Directory_Misc_10, kept apart from
        /// the Set_Misc run above. Ordinal sorting again puts 10 before 2.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false) {
            string retStr = "Directory_Misc_1";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered directory column 2 of 10.
        /// </summary>
        public string FnDirectoryMisc2(bool includeTableName = false) {
            string retStr = "Directory_Misc_2";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered directory column 3 of 10.
        /// </summary>
        public string FnDirectoryMisc3(bool includeTableName = false) {
            string retStr = "Directory_Misc_3";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered directory column 4 of 10.
        /// </summary>
        public string FnDirectoryMisc4(bool includeTableName = false) {
            string retStr = "Directory_Misc_4";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered directory column 5 of 10.
        /// </summary>
        public string FnDirectoryMisc5(bool includeTableName = false) {
            string retStr = "Directory_Misc_5";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered directory column 6 of 10.
        /// </summary>
        public string FnDirectoryMisc6(bool includeTableName = false) {
            string retStr = "Directory_Misc_6";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered directory column 7 of 10.
        /// </summary>
        public string FnDirectoryMisc7(bool includeTableName = false) {
            string retStr = "Directory_Misc_7";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered directory column 8 of 10.
        /// </summary>
        public string FnDirectoryMisc8(bool includeTableName = false) {
            string retStr = "Directory_Misc_8";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Numbered directory column 9 of 10.
        /// </summary>
        public string FnDirectoryMisc9(bool includeTableName = false) {
            string retStr = "Directory_Misc_9";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Last of the Directory_Misc run; qualified, it is
        /// "ConfiguredSetDevice.Directory_Misc_10".
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false) {
            string retStr = "Directory_Misc_10";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
        /// <summary>
        /// Last column method in the class. It keeps the same shape as the rest, so with true it
        /// gives "ConfiguredSetDevice.Call_Appearance_Number".
        /// </summary>
        public string FnCallAppearanceNumber(bool includeTableName = false) {
            string retStr = "Call_Appearance_Number";
            if (includeTableName) {
                retStr = "ConfiguredSetDevice." + retStr;
            }
            return retStr;
        }
    }
}
