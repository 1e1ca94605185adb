/*
 * Supplies the exact spellings of the ConfiguredSetDataSyncView object name and its column names
 * as C# strings, in either bare or Table.Column form. TableOrViewName returns the object name
 * alone. Each Fn method returns one column name, and its includeTableName argument, false by
 * default, decides whether the object name and a dot are put in front. The class holds no fields,
 * so calls can come in any order and any number of times, on a new or a shared instance, and give
 * the same result. The first five columns stand alone; after them every column is followed by a
 * companion whose name ends in _CAIRS, returned by a method whose name ends in CAIRS with no
 * underscore.
 */
using System.Data.Odbc;
using System.Data.SqlClient;
using System.Data.SqlTypes;

using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;

using System.Web.SessionState;
using System.Web.Mail;
using System.Web;
using System.Web.Security;
using System.Web.SessionState;

namespace Unique.DTO.View.ConfiguredSetDataSyncView
{
    /// <summary>
    /// Has no fields, constructor or static members, so nothing a caller does to one instance
    /// changes what any method returns later. Each method builds its answer from string literals
    /// alone.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare object name with no schema part, brackets or trailing dot. Every
        /// qualified column name below starts with this same text plus a dot, but each method
        /// writes that prefix as its own literal instead of calling this method. Renaming the
        /// object therefore means changing this return value and every prefix literal together, or
        /// the bare and qualified forms will disagree.
        /// </summary>
        public string TableOrViewName()
        {
            // There is no includeTableName switch here, so the value never varies between calls.
            return "ConfiguredSetDataSyncView";
        }
    
        /// <summary>
        /// First of the five columns that have no _CAIRS companion: GUID, SyncProjectGUID,
        /// Processing_State, Record_State and Status. From SetMainGUID onward, every column comes
        /// as a pair.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The bare name is the default because includeTableName is optional and false when
            // left out, so FnGUID() gives GUID.
            string result = "GUID";
            // When the flag is true, the object name and a dot go in front. FnGUID(true) gives
            // ConfiguredSetDataSyncView.GUID: a 26-character prefix, dot included, plus 4
            // characters, 30 in all.
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            // The result is never null or empty, since both branches start from a non-empty
            // literal. With the flag false, the literal is returned unchanged.
            return result;
        }
        /// <summary>
        /// The column name matches the method name with Fn taken off and has no underscore:
        /// SyncProjectGUID, or ConfiguredSetDataSyncView.SyncProjectGUID when qualified.
        /// </summary>
        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            string result = "SyncProjectGUID";
            // The string is built the same way as in every other Fn method: the literal prefix,
            // then the column name, with nothing trimmed or escaped.
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// The method name leaves out the underscore that the column has. The string is
        /// Processing_State, so a caller cannot get the SQL name by just dropping Fn from the
        /// method name.
        /// </summary>
        public string FnProcessingState(bool includeTableName = false)
        {
            string result = "Processing_State";
            // Qualified, this becomes ConfiguredSetDataSyncView.Processing_State. The flag changes
            // only the prefix and never the column part.
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Record_State. Like Processing_State and Status, it is one of the unpaired
        /// columns at the head of the list, and there is no Record_State_CAIRS method.
        /// </summary>
        public string FnRecordState(bool includeTableName = false)
        {
            string result = "Record_State";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns the one-word column name Status without brackets or quotes. Any quoting a query
        /// needs has to be added by the caller around the returned text.
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            string result = "Status";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Begins the paired section. This method and FnSetMainGUIDCAIRS just after it return
        /// SetMainGUID and SetMainGUID_CAIRS.
        /// </summary>
        public string FnSetMainGUID(bool includeTableName = false)
        {
            string result = "SetMainGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Shows the suffix rule used by every companion method: the method name adds CAIRS
        /// directly, but the column name puts an underscore in first. SetMainGUID becomes
        /// SetMainGUID_CAIRS, and ConfiguredSetDataSyncView.SetMainGUID_CAIRS when qualified.
        /// </summary>
        public string FnSetMainGUIDCAIRS(bool includeTableName = false)
        {
            string result = "SetMainGUID_CAIRS";
            // The prefix literal matches the one in the plain method, so both members of a pair
            // qualify against the same object name.
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SiteGUID. Its companion below differs only by the _CAIRS ending, 6 extra
        /// characters.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = "SiteGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion of SiteGUID. The qualified result is ConfiguredSetDataSyncView.SiteGUID_CAIRS,
        /// 26 + 14 = 40 characters.
        /// </summary>
        public string FnSiteGUIDCAIRS(bool includeTableName = false)
        {
            string result = "SiteGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// The column is Set_Device_Identifier, with two underscores that the method name leaves
        /// out.
        /// </summary>
        public string FnSetDeviceIdentifier(bool includeTableName = false)
        {
            string result = "Set_Device_Identifier";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion column Set_Device_Identifier_CAIRS; the suffix adds a third underscore after
        /// Identifier.
        /// </summary>
        public string FnSetDeviceIdentifierCAIRS(bool includeTableName = false)
        {
            string result = "Set_Device_Identifier_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SwitchGUID, written as one word with capital GUID, the form most identifier
        /// columns here use.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string result = "SwitchGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SwitchGUID_CAIRS; the flag works exactly as in SwitchGUID.
        /// </summary>
        public string FnSwitchGUIDCAIRS(bool includeTableName = false)
        {
            string result = "SwitchGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns OrganizationGUID, or ConfiguredSetDataSyncView.OrganizationGUID when
        /// includeTableName is true.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string result = "OrganizationGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion OrganizationGUID_CAIRS.
        /// </summary>
        public string FnOrganizationGUIDCAIRS(bool includeTableName = false)
        {
            string result = "OrganizationGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SubscriberGUID; like the other methods, it ignores everything but its one flag.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string result = "SubscriberGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion SubscriberGUID_CAIRS.
        /// </summary>
        public string FnSubscriberGUIDCAIRS(bool includeTableName = false)
        {
            string result = "SubscriberGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Spelled TCOGuid, with lower-case uid, unlike the upper-case GUID ending of most nearby
        /// columns. The casing returned is exactly what this literal holds.
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string result = "TCOGuid";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion TCOGuid_CAIRS keeps the same lower-case uid before the suffix.
        /// </summary>
        public string FnTCOGuidCAIRS(bool includeTableName = false)
        {
            string result = "TCOGuid_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SetTemplateGUID.
        /// </summary>
        public string FnSetTemplateGUID(bool includeTableName = false)
        {
            string result = "SetTemplateGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion SetTemplateGUID_CAIRS.
        /// </summary>
        public string FnSetTemplateGUIDCAIRS(bool includeTableName = false)
        {
            string result = "SetTemplateGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SetTypeGUID, a separate column from SetTemplateGUID above, even though the names
        /// share the Set prefix.
        /// </summary>
        public string FnSetTypeGUID(bool includeTableName = false)
        {
            string result = "SetTypeGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion SetTypeGUID_CAIRS.
        /// </summary>
        public string FnSetTypeGUIDCAIRS(bool includeTableName = false)
        {
            string result = "SetTypeGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// The column is Port_Name with an underscore, while PortDescription, two methods below,
        /// has none. Take spellings from these literals instead of guessing a pattern.
        /// </summary>
        public string FnPortName(bool includeTableName = false)
        {
            string result = "Port_Name";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Port_Name_CAIRS.
        /// </summary>
        public string FnPortNameCAIRS(bool includeTableName = false)
        {
            string result = "Port_Name_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns PortDescription with no underscore between the words, unlike Port_Name.
        /// </summary>
        public string FnPortDescription(bool includeTableName = false)
        {
            string result = "PortDescription";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion PortDescription_CAIRS: the suffix is the only underscore in this name.
        /// </summary>
        public string FnPortDescriptionCAIRS(bool includeTableName = false)
        {
            string result = "PortDescription_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns FeatureKeyMapGUID.
        /// </summary>
        public string FnFeatureKeyMapGUID(bool includeTableName = false)
        {
            string result = "FeatureKeyMapGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion FeatureKeyMapGUID_CAIRS.
        /// </summary>
        public string FnFeatureKeyMapGUIDCAIRS(bool includeTableName = false)
        {
            string result = "FeatureKeyMapGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Trouble_Restoration_Priority, a different column from Trouble_Priority further
        /// down. Each has its own method and neither stands in for the other.
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false)
        {
            string result = "Trouble_Restoration_Priority";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Trouble_Restoration_Priority_CAIRS, 34 characters, or 60 when qualified.
        /// </summary>
        public string FnTroubleRestorationPriorityCAIRS(bool includeTableName = false)
        {
            string result = "Trouble_Restoration_Priority_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// The column is IP_Address; qualified, it is ConfiguredSetDataSyncView.IP_Address.
        /// </summary>
        public string FnIPAddress(bool includeTableName = false)
        {
            string result = "IP_Address";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion IP_Address_CAIRS.
        /// </summary>
        public string FnIPAddressCAIRS(bool includeTableName = false)
        {
            string result = "IP_Address_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns MAC_Address, built the same way as IP_Address just above.
        /// </summary>
        public string FnMACAddress(bool includeTableName = false)
        {
            string result = "MAC_Address";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion MAC_Address_CAIRS.
        /// </summary>
        public string FnMACAddressCAIRS(bool includeTableName = false)
        {
            string result = "MAC_Address_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// First of twenty numbered columns, Set_Misc_1 through Set_Misc_20, each followed by its
        /// _CAIRS companion. The number comes after an underscore in the column name but runs
        /// straight on in the method name.
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string result = "Set_Misc_1";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// FnSetMisc1CAIRS gives Set_Misc_1_CAIRS: the number comes first and the suffix after it.
        /// </summary>
        public string FnSetMisc1CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_1_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_2.
        /// </summary>
        public string FnSetMisc2(bool includeTableName = false)
        {
            string result = "Set_Misc_2";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc2CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_2_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_3; the numbered methods differ only in the digit inside their literals.
        /// </summary>
        public string FnSetMisc3(bool includeTableName = false)
        {
            string result = "Set_Misc_3";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc3CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_3_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_4.
        /// </summary>
        public string FnSetMisc4(bool includeTableName = false)
        {
            string result = "Set_Misc_4";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc4CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_4_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_5.
        /// </summary>
        public string FnSetMisc5(bool includeTableName = false)
        {
            string result = "Set_Misc_5";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc5CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_5_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_6.
        /// </summary>
        public string FnSetMisc6(bool includeTableName = false)
        {
            string result = "Set_Misc_6";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc6CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_6_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_7.
        /// </summary>
        public string FnSetMisc7(bool includeTableName = false)
        {
            string result = "Set_Misc_7";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc7CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_7_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_8.
        /// </summary>
        public string FnSetMisc8(bool includeTableName = false)
        {
            string result = "Set_Misc_8";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc8CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_8_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_9, the last single-digit member of the series.
        /// </summary>
        public string FnSetMisc9(bool includeTableName = false)
        {
            string result = "Set_Misc_9";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc9CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_9_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Numbers of two digits are written plainly with no zero in front. In an ordinal string
        /// sort of names, Set_Misc_10 therefore comes before Set_Misc_2, because the character 1
        /// sorts before 2.
        /// </summary>
        public string FnSetMisc10(bool includeTableName = false)
        {
            string result = "Set_Misc_10";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Set_Misc_10_CAIRS.
        /// </summary>
        public string FnSetMisc10CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_10_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_11.
        /// </summary>
        public string FnSetMisc11(bool includeTableName = false)
        {
            string result = "Set_Misc_11";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc11CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_11_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_12.
        /// </summary>
        public string FnSetMisc12(bool includeTableName = false)
        {
            string result = "Set_Misc_12";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc12CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_12_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_13.
        /// </summary>
        public string FnSetMisc13(bool includeTableName = false)
        {
            string result = "Set_Misc_13";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc13CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_13_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_14.
        /// </summary>
        public string FnSetMisc14(bool includeTableName = false)
        {
            string result = "Set_Misc_14";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc14CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_14_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_15.
        /// </summary>
        public string FnSetMisc15(bool includeTableName = false)
        {
            string result = "Set_Misc_15";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc15CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_15_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_16.
        /// </summary>
        public string FnSetMisc16(bool includeTableName = false)
        {
            string result = "Set_Misc_16";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc16CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_16_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_17.
        /// </summary>
        public string FnSetMisc17(bool includeTableName = false)
        {
            string result = "Set_Misc_17";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc17CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_17_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_18.
        /// </summary>
        public string FnSetMisc18(bool includeTableName = false)
        {
            string result = "Set_Misc_18";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc18CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_18_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Misc_19.
        /// </summary>
        public string FnSetMisc19(bool includeTableName = false)
        {
            string result = "Set_Misc_19";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSetMisc19CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_19_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Last column of the numbered Set_Misc series; the class has no Set_Misc_21 method.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false)
        {
            string result = "Set_Misc_20";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Set_Misc_20_CAIRS closes the series. Qualified, it is
        /// ConfiguredSetDataSyncView.Set_Misc_20_CAIRS.
        /// </summary>
        public string FnSetMisc20CAIRS(bool includeTableName = false)
        {
            string result = "Set_Misc_20_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Set_Name_In_Switch, three underscores in all.
        /// </summary>
        public string FnSetNameInSwitch(bool includeTableName = false)
        {
            string result = "Set_Name_In_Switch";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Set_Name_In_Switch_CAIRS.
        /// </summary>
        public string FnSetNameInSwitchCAIRS(bool includeTableName = false)
        {
            string result = "Set_Name_In_Switch_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Hybrid_Digital.
        /// </summary>
        public string FnHybridDigital(bool includeTableName = false)
        {
            string result = "Hybrid_Digital";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Hybrid_Digital_CAIRS.
        /// </summary>
        public string FnHybridDigitalCAIRS(bool includeTableName = false)
        {
            string result = "Hybrid_Digital_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Primary_Number_Button.
        /// </summary>
        public string FnPrimaryNumberButton(bool includeTableName = false)
        {
            string result = "Primary_Number_Button";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Primary_Number_Button_CAIRS.
        /// </summary>
        public string FnPrimaryNumberButtonCAIRS(bool includeTableName = false)
        {
            string result = "Primary_Number_Button_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// First of two numbered coverage columns, Coverage_Path_1 and Coverage_Path_2, spelled in
        /// the same style as Set_Misc_n.
        /// </summary>
        public string FnCoveragePath1(bool includeTableName = false)
        {
            string result = "Coverage_Path_1";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Coverage_Path_1_CAIRS.
        /// </summary>
        public string FnCoveragePath1CAIRS(bool includeTableName = false)
        {
            string result = "Coverage_Path_1_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Coverage_Path_2, the last of the pair.
        /// </summary>
        public string FnCoveragePath2(bool includeTableName = false)
        {
            string result = "Coverage_Path_2";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Coverage_Path_2_CAIRS.
        /// </summary>
        public string FnCoveragePath2CAIRS(bool includeTableName = false)
        {
            string result = "Coverage_Path_2_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns EmergencyResponseLocationGUID, 29 characters, written as one word with no
        /// underscores.
        /// </summary>
        public string FnEmergencyResponseLocationGUID(bool includeTableName = false)
        {
            string result = "EmergencyResponseLocationGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion EmergencyResponseLocationGUID_CAIRS.
        /// </summary>
        public string FnEmergencyResponseLocationGUIDCAIRS(bool includeTableName = false)
        {
            string result = "EmergencyResponseLocationGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SetButtonGUID.
        /// </summary>
        public string FnSetButtonGUID(bool includeTableName = false)
        {
            string result = "SetButtonGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion SetButtonGUID_CAIRS.
        /// </summary>
        public string FnSetButtonGUIDCAIRS(bool includeTableName = false)
        {
            string result = "SetButtonGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// SetGUID is its own column, apart from GUID at the top and from SetMainGUID. Each of the
        /// three has its own method returning a different string.
        /// </summary>
        public string FnSetGUID(bool includeTableName = false)
        {
            string result = "SetGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion SetGUID_CAIRS.
        /// </summary>
        public string FnSetGUIDCAIRS(bool includeTableName = false)
        {
            string result = "SetGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Button_Number; the Button_ columns Number, Type and Channel come one after
        /// another.
        /// </summary>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string result = "Button_Number";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnButtonNumberCAIRS(bool includeTableName = false)
        {
            string result = "Button_Number_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Button_Type.
        /// </summary>
        public string FnButtonType(bool includeTableName = false)
        {
            string result = "Button_Type";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnButtonTypeCAIRS(bool includeTableName = false)
        {
            string result = "Button_Type_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Button_Channel, a different column from the bare Channel near the end of the
        /// class.
        /// </summary>
        public string FnButtonChannel(bool includeTableName = false)
        {
            string result = "Button_Channel";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Button_Channel_CAIRS.
        /// </summary>
        public string FnButtonChannelCAIRS(bool includeTableName = false)
        {
            string result = "Button_Channel_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns DirectoryLineGUID.
        /// </summary>
        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string result = "DirectoryLineGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDirectoryLineGUIDCAIRS(bool includeTableName = false)
        {
            string result = "DirectoryLineGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Directory_Number, with an underscore, while DirectoryLineGUID just above has
        /// none.
        /// </summary>
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string result = "Directory_Number";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Directory_Number_CAIRS.
        /// </summary>
        public string FnDirectoryNumberCAIRS(bool includeTableName = false)
        {
            string result = "Directory_Number_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns PrimaryDirectoryLineListingGUID. Its companion below is 37 characters, or 63
        /// when qualified with the 26-character prefix.
        /// </summary>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false)
        {
            string result = "PrimaryDirectoryLineListingGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnPrimaryDirectoryLineListingGUIDCAIRS(bool includeTableName = false)
        {
            string result = "PrimaryDirectoryLineListingGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// DirLinePropsGUID is a short-form name for a different column from
        /// DirectoryLinePropertiesGUID further down. The two methods return different strings and
        /// cannot stand in for each other.
        /// </summary>
        public string FnDirLinePropsGUID(bool includeTableName = false)
        {
            string result = "DirLinePropsGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion DirLinePropsGUID_CAIRS.
        /// </summary>
        public string FnDirLinePropsGUIDCAIRS(bool includeTableName = false)
        {
            string result = "DirLinePropsGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Trouble_Priority, not to be confused with Trouble_Restoration_Priority earlier.
        /// </summary>
        public string FnTroublePriority(bool includeTableName = false)
        {
            string result = "Trouble_Priority";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Trouble_Priority_CAIRS.
        /// </summary>
        public string FnTroublePriorityCAIRS(bool includeTableName = false)
        {
            string result = "Trouble_Priority_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns only the column name Yearly_Audit_Date. Nothing here says anything about the
        /// column's data type or date format.
        /// </summary>
        public string FnYearlyAuditDate(bool includeTableName = false)
        {
            string result = "Yearly_Audit_Date";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Yearly_Audit_Date_CAIRS.
        /// </summary>
        public string FnYearlyAuditDateCAIRS(bool includeTableName = false)
        {
            string result = "Yearly_Audit_Date_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Install_Date.
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string result = "Install_Date";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Install_Date_CAIRS.
        /// </summary>
        public string FnInstallDateCAIRS(bool includeTableName = false)
        {
            string result = "Install_Date_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns the single word Personnel.
        /// </summary>
        public string FnPersonnel(bool includeTableName = false)
        {
            string result = "Personnel";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnPersonnelCAIRS(bool includeTableName = false)
        {
            string result = "Personnel_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Job_Description.
        /// </summary>
        public string FnJobDescription(bool includeTableName = false)
        {
            string result = "Job_Description";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnJobDescriptionCAIRS(bool includeTableName = false)
        {
            string result = "Job_Description_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Office_Symbol.
        /// </summary>
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string result = "Office_Symbol";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnOfficeSymbolCAIRS(bool includeTableName = false)
        {
            string result = "Office_Symbol_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Contact_Phone_Number.
        /// </summary>
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string result = "Contact_Phone_Number";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnContactPhoneNumberCAIRS(bool includeTableName = false)
        {
            string result = "Contact_Phone_Number_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// The method name runs KeyWord together, but the column is split as Key_Word.
        /// </summary>
        public string FnKeyWord(bool includeTableName = false)
        {
            string result = "Key_Word";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Key_Word_CAIRS.
        /// </summary>
        public string FnKeyWordCAIRS(bool includeTableName = false)
        {
            string result = "Key_Word_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// First of three display-name columns: Public_Display_Name, Private_Display_Name and
        /// Long_Display_Name.
        /// </summary>
        public string FnPublicDisplayName(bool includeTableName = false)
        {
            string result = "Public_Display_Name";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnPublicDisplayNameCAIRS(bool includeTableName = false)
        {
            string result = "Public_Display_Name_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Private_Display_Name.
        /// </summary>
        public string FnPrivateDisplayName(bool includeTableName = false)
        {
            string result = "Private_Display_Name";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnPrivateDisplayNameCAIRS(bool includeTableName = false)
        {
            string result = "Private_Display_Name_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Long_Display_Name.
        /// </summary>
        public string FnLongDisplayName(bool includeTableName = false)
        {
            string result = "Long_Display_Name";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnLongDisplayNameCAIRS(bool includeTableName = false)
        {
            string result = "Long_Display_Name_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Publishing.
        /// </summary>
        public string FnPublishing(bool includeTableName = false)
        {
            string result = "Publishing";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnPublishingCAIRS(bool includeTableName = false)
        {
            string result = "Publishing_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Alt_Number.
        /// </summary>
        public string FnAltNumber(bool includeTableName = false)
        {
            string result = "Alt_Number";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnAltNumberCAIRS(bool includeTableName = false)
        {
            string result = "Alt_Number_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// First of ten numbered columns, Directory_Misc_1 through Directory_Misc_10, named the
        /// same way as the twenty Set_Misc columns.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string result = "Directory_Misc_1";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Directory_Misc_1_CAIRS.
        /// </summary>
        public string FnDirectoryMisc1CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_1_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Directory_Misc_2.
        /// </summary>
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string result = "Directory_Misc_2";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDirectoryMisc2CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_2_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Directory_Misc_3.
        /// </summary>
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string result = "Directory_Misc_3";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDirectoryMisc3CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_3_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Directory_Misc_4.
        /// </summary>
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string result = "Directory_Misc_4";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDirectoryMisc4CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_4_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Directory_Misc_5.
        /// </summary>
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string result = "Directory_Misc_5";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDirectoryMisc5CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_5_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Directory_Misc_6.
        /// </summary>
        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string result = "Directory_Misc_6";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDirectoryMisc6CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_6_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Directory_Misc_7.
        /// </summary>
        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string result = "Directory_Misc_7";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDirectoryMisc7CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_7_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Directory_Misc_8.
        /// </summary>
        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string result = "Directory_Misc_8";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDirectoryMisc8CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_8_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Directory_Misc_9.
        /// </summary>
        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string result = "Directory_Misc_9";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDirectoryMisc9CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_9_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Last of the Directory_Misc series; the class has no Directory_Misc_11 method.
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string result = "Directory_Misc_10";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Directory_Misc_10_CAIRS.
        /// </summary>
        public string FnDirectoryMisc10CAIRS(bool includeTableName = false)
        {
            string result = "Directory_Misc_10_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Call_Appearance_Number.
        /// </summary>
        public string FnCallAppearanceNumber(bool includeTableName = false)
        {
            string result = "Call_Appearance_Number";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnCallAppearanceNumberCAIRS(bool includeTableName = false)
        {
            string result = "Call_Appearance_Number_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Active_Or_Suspended.
        /// </summary>
        public string FnActiveOrSuspended(bool includeTableName = false)
        {
            string result = "Active_Or_Suspended";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnActiveOrSuspendedCAIRS(bool includeTableName = false)
        {
            string result = "Active_Or_Suspended_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns the long form DirectoryLinePropertiesGUID, separate from DirLinePropsGUID.
        /// </summary>
        public string FnDirectoryLinePropertiesGUID(bool includeTableName = false)
        {
            string result = "DirectoryLinePropertiesGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion DirectoryLinePropertiesGUID_CAIRS, 33 characters.
        /// </summary>
        public string FnDirectoryLinePropertiesGUIDCAIRS(bool includeTableName = false)
        {
            string result = "DirectoryLinePropertiesGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// First of three ClassOfService columns: the plain one, the Data one and the Voice one.
        /// Each has its own method and companion.
        /// </summary>
        public string FnClassOfServiceGUID(bool includeTableName = false)
        {
            string result = "ClassOfServiceGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnClassOfServiceGUIDCAIRS(bool includeTableName = false)
        {
            string result = "ClassOfServiceGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns ClassOfServiceDataGUID.
        /// </summary>
        public string FnClassOfServiceDataGUID(bool includeTableName = false)
        {
            string result = "ClassOfServiceDataGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnClassOfServiceDataGUIDCAIRS(bool includeTableName = false)
        {
            string result = "ClassOfServiceDataGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns ClassOfServiceVoiceGUID.
        /// </summary>
        public string FnClassOfServiceVoiceGUID(bool includeTableName = false)
        {
            string result = "ClassOfServiceVoiceGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnClassOfServiceVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string result = "ClassOfServiceVoiceGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// First of three ClassOfRestriction columns, split into plain, Data and Voice in the same
        /// way as ClassOfService.
        /// </summary>
        public string FnClassOfRestrictionGUID(bool includeTableName = false)
        {
            string result = "ClassOfRestrictionGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnClassOfRestrictionGUIDCAIRS(bool includeTableName = false)
        {
            string result = "ClassOfRestrictionGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns ClassOfRestrictionDataGUID.
        /// </summary>
        public string FnClassOfRestrictionDataGUID(bool includeTableName = false)
        {
            string result = "ClassOfRestrictionDataGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnClassOfRestrictionDataGUIDCAIRS(bool includeTableName = false)
        {
            string result = "ClassOfRestrictionDataGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns ClassOfRestrictionVoiceGUID.
        /// </summary>
        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false)
        {
            string result = "ClassOfRestrictionVoiceGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnClassOfRestrictionVoiceGUIDCAIRS(bool includeTableName = false)
        {
            string result = "ClassOfRestrictionVoiceGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// The group number sits inside the name before GUID, as in SwitchSpeedDialGroup1GUID,
        /// unlike the Set_Misc_n columns, where the number ends the name.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false)
        {
            string result = "SwitchSpeedDialGroup1GUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion SwitchSpeedDialGroup1GUID_CAIRS; the suffix goes after GUID, not after the
        /// digit.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUIDCAIRS(bool includeTableName = false)
        {
            string result = "SwitchSpeedDialGroup1GUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SwitchSpeedDialGroup2GUID, the second and last speed-dial group column.
        /// </summary>
        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false)
        {
            string result = "SwitchSpeedDialGroup2GUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSwitchSpeedDialGroup2GUIDCAIRS(bool includeTableName = false)
        {
            string result = "SwitchSpeedDialGroup2GUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Customer_Group.
        /// </summary>
        public string FnCustomerGroup(bool includeTableName = false)
        {
            string result = "Customer_Group";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnCustomerGroupCAIRS(bool includeTableName = false)
        {
            string result = "Customer_Group_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// SubGroup is written as one word with a capital G, Customer_SubGroup, unlike
        /// SIP_Sub_Domain further down, which splits Sub with an underscore.
        /// </summary>
        public string FnCustomerSubGroup(bool includeTableName = false)
        {
            string result = "Customer_SubGroup";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnCustomerSubGroupCAIRS(bool includeTableName = false)
        {
            string result = "Customer_SubGroup_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns the upper-case name CXGRP exactly as written.
        /// </summary>
        public string FnCXGRP(bool includeTableName = false)
        {
            string result = "CXGRP";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion CXGRP_CAIRS.
        /// </summary>
        public string FnCXGRPCAIRS(bool includeTableName = false)
        {
            string result = "CXGRP_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns RAX.
        /// </summary>
        public string FnRAX(bool includeTableName = false)
        {
            string result = "RAX";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnRAXCAIRS(bool includeTableName = false)
        {
            string result = "RAX_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Ring_Type.
        /// </summary>
        public string FnRingType(bool includeTableName = false)
        {
            string result = "Ring_Type";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnRingTypeCAIRS(bool includeTableName = false)
        {
            string result = "Ring_Type_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns only the column name text Password. No value is read, stored or changed here.
        /// </summary>
        public string FnPassword(bool includeTableName = false)
        {
            string result = "Password";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Password_CAIRS, again only a name.
        /// </summary>
        public string FnPasswordCAIRS(bool includeTableName = false)
        {
            string result = "Password_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Profile.
        /// </summary>
        public string FnProfile(bool includeTableName = false)
        {
            string result = "Profile";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnProfileCAIRS(bool includeTableName = false)
        {
            string result = "Profile_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns FeaturePackageGUID.
        /// </summary>
        public string FnFeaturePackageGUID(bool includeTableName = false)
        {
            string result = "FeaturePackageGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnFeaturePackageGUIDCAIRS(bool includeTableName = false)
        {
            string result = "FeaturePackageGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns the upper-case name ILNATT unchanged.
        /// </summary>
        public string FnILNATT(bool includeTableName = false)
        {
            string result = "ILNATT";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnILNATTCAIRS(bool includeTableName = false)
        {
            string result = "ILNATT_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Zone, a single bare word with no quoting.
        /// </summary>
        public string FnZone(bool includeTableName = false)
        {
            string result = "Zone";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnZoneCAIRS(bool includeTableName = false)
        {
            string result = "Zone_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Key_Dial_Tone_Feature.
        /// </summary>
        public string FnKeyDialToneFeature(bool includeTableName = false)
        {
            string result = "Key_Dial_Tone_Feature";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnKeyDialToneFeatureCAIRS(bool includeTableName = false)
        {
            string result = "Key_Dial_Tone_Feature_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns COSNameGUID, a separate column from the ClassOfService GUIDs above.
        /// </summary>
        public string FnCOSNameGUID(bool includeTableName = false)
        {
            string result = "COSNameGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnCOSNameGUIDCAIRS(bool includeTableName = false)
        {
            string result = "COSNameGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns CORNameGUID, a separate column from the ClassOfRestriction GUIDs above.
        /// </summary>
        public string FnCORNameGUID(bool includeTableName = false)
        {
            string result = "CORNameGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnCORNameGUIDCAIRS(bool includeTableName = false)
        {
            string result = "CORNameGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Hunt, a different column from Switch_Hunt_Group further down.
        /// </summary>
        public string FnHunt(bool includeTableName = false)
        {
            string result = "Hunt";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnHuntCAIRS(bool includeTableName = false)
        {
            string result = "Hunt_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// First of eleven SIP_ columns, running from SIP_Client_Type to SIP_Group_Type, each
        /// followed by its _CAIRS companion.
        /// </summary>
        public string FnSIPClientType(bool includeTableName = false)
        {
            string result = "SIP_Client_Type";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPClientTypeCAIRS(bool includeTableName = false)
        {
            string result = "SIP_Client_Type_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SIP_EP_Name.
        /// </summary>
        public string FnSIPEPName(bool includeTableName = false)
        {
            string result = "SIP_EP_Name";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPEPNameCAIRS(bool includeTableName = false)
        {
            string result = "SIP_EP_Name_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SIP_VMG_Name.
        /// </summary>
        public string FnSIPVMGName(bool includeTableName = false)
        {
            string result = "SIP_VMG_Name";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPVMGNameCAIRS(bool includeTableName = false)
        {
            string result = "SIP_VMG_Name_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SIP_DN, a different column from SIP_Group_DN later in the SIP run.
        /// </summary>
        public string FnSIPDN(bool includeTableName = false)
        {
            string result = "SIP_DN";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPDNCAIRS(bool includeTableName = false)
        {
            string result = "SIP_DN_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SIP_Time_Zone, not the bare Zone column.
        /// </summary>
        public string FnSIPTimeZone(bool includeTableName = false)
        {
            string result = "SIP_Time_Zone";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPTimeZoneCAIRS(bool includeTableName = false)
        {
            string result = "SIP_Time_Zone_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SIP_Location.
        /// </summary>
        public string FnSIPLocation(bool includeTableName = false)
        {
            string result = "SIP_Location";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPLocationCAIRS(bool includeTableName = false)
        {
            string result = "SIP_Location_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SIP_Package.
        /// </summary>
        public string FnSIPPackage(bool includeTableName = false)
        {
            string result = "SIP_Package";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPPackageCAIRS(bool includeTableName = false)
        {
            string result = "SIP_Package_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SIP_URI; qualified, it is ConfiguredSetDataSyncView.SIP_URI.
        /// </summary>
        public string FnSIPURI(bool includeTableName = false)
        {
            string result = "SIP_URI";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPURICAIRS(bool includeTableName = false)
        {
            string result = "SIP_URI_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Sub and Domain are split by an underscore here, SIP_Sub_Domain, though the method name
        /// joins them.
        /// </summary>
        public string FnSIPSubDomain(bool includeTableName = false)
        {
            string result = "SIP_Sub_Domain";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPSubDomainCAIRS(bool includeTableName = false)
        {
            string result = "SIP_Sub_Domain_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SIP_Group_DN.
        /// </summary>
        public string FnSIPGroupDN(bool includeTableName = false)
        {
            string result = "SIP_Group_DN";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPGroupDNCAIRS(bool includeTableName = false)
        {
            string result = "SIP_Group_DN_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns SIP_Group_Type, the last of the SIP_ run.
        /// </summary>
        public string FnSIPGroupType(bool includeTableName = false)
        {
            string result = "SIP_Group_Type";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSIPGroupTypeCAIRS(bool includeTableName = false)
        {
            string result = "SIP_Group_Type_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns CICM_User.
        /// </summary>
        public string FnCICMUser(bool includeTableName = false)
        {
            string result = "CICM_User";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnCICMUserCAIRS(bool includeTableName = false)
        {
            string result = "CICM_User_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Enterprise.
        /// </summary>
        public string FnEnterprise(bool includeTableName = false)
        {
            string result = "Enterprise";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnEnterpriseCAIRS(bool includeTableName = false)
        {
            string result = "Enterprise_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns LineClassCodeGUID. DataLineClassCodeGUID and LCC further down are separate
        /// columns with their own methods.
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false)
        {
            string result = "LineClassCodeGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string result = "LineClassCodeGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns DataLineClassCodeGUID.
        /// </summary>
        public string FnDataLineClassCodeGUID(bool includeTableName = false)
        {
            string result = "DataLineClassCodeGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDataLineClassCodeGUIDCAIRS(bool includeTableName = false)
        {
            string result = "DataLineClassCodeGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Switch_Hunt_Group.
        /// </summary>
        public string FnSwitchHuntGroup(bool includeTableName = false)
        {
            string result = "Switch_Hunt_Group";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnSwitchHuntGroupCAIRS(bool includeTableName = false)
        {
            string result = "Switch_Hunt_Group_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// First of a run of short upper-case names: LHK, FDN, DES, LNRS, LPK, RCO, AST and IAPG.
        /// Each is returned exactly as spelled, with a _CAIRS companion.
        /// </summary>
        public string FnLHK(bool includeTableName = false)
        {
            string result = "LHK";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnLHKCAIRS(bool includeTableName = false)
        {
            string result = "LHK_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns FDN.
        /// </summary>
        public string FnFDN(bool includeTableName = false)
        {
            string result = "FDN";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnFDNCAIRS(bool includeTableName = false)
        {
            string result = "FDN_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// The string DES is only a column name here. The method handles no data, only the name.
        /// </summary>
        public string FnDES(bool includeTableName = false)
        {
            string result = "DES";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnDESCAIRS(bool includeTableName = false)
        {
            string result = "DES_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns LNRS.
        /// </summary>
        public string FnLNRS(bool includeTableName = false)
        {
            string result = "LNRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnLNRSCAIRS(bool includeTableName = false)
        {
            string result = "LNRS_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns LPK.
        /// </summary>
        public string FnLPK(bool includeTableName = false)
        {
            string result = "LPK";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnLPKCAIRS(bool includeTableName = false)
        {
            string result = "LPK_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns RCO.
        /// </summary>
        public string FnRCO(bool includeTableName = false)
        {
            string result = "RCO";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnRCOCAIRS(bool includeTableName = false)
        {
            string result = "RCO_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns AST.
        /// </summary>
        public string FnAST(bool includeTableName = false)
        {
            string result = "AST";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnASTCAIRS(bool includeTableName = false)
        {
            string result = "AST_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns IAPG, the last of the short upper-case run.
        /// </summary>
        public string FnIAPG(bool includeTableName = false)
        {
            string result = "IAPG";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnIAPGCAIRS(bool includeTableName = false)
        {
            string result = "IAPG_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns VoiceMail, one word with a capital M and no underscore.
        /// </summary>
        public string FnVoiceMail(bool includeTableName = false)
        {
            string result = "VoiceMail";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnVoiceMailCAIRS(bool includeTableName = false)
        {
            string result = "VoiceMail_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns CallPickUpGroupMemberGUID. Note the capital U in PickUp, which matters wherever
        /// name comparison is case-sensitive.
        /// </summary>
        public string FnCallPickUpGroupMemberGUID(bool includeTableName = false)
        {
            string result = "CallPickUpGroupMemberGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnCallPickUpGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string result = "CallPickUpGroupMemberGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns CallPickUpGroupGUID, the group column beside the member column just above.
        /// </summary>
        public string FnCallPickUpGroupGUID(bool includeTableName = false)
        {
            string result = "CallPickUpGroupGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnCallPickUpGroupGUIDCAIRS(bool includeTableName = false)
        {
            string result = "CallPickUpGroupGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns CPU_Options, a different column from the bare Options below.
        /// </summary>
        public string FnCPUOptions(bool includeTableName = false)
        {
            string result = "CPU_Options";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnCPUOptionsCAIRS(bool includeTableName = false)
        {
            string result = "CPU_Options_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns IntercomGroupMemberGUID.
        /// </summary>
        public string FnIntercomGroupMemberGUID(bool includeTableName = false)
        {
            string result = "IntercomGroupMemberGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnIntercomGroupMemberGUIDCAIRS(bool includeTableName = false)
        {
            string result = "IntercomGroupMemberGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns IntercomGroupGUID.
        /// </summary>
        public string FnIntercomGroupGUID(bool includeTableName = false)
        {
            string result = "IntercomGroupGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnIntercomGroupGUIDCAIRS(bool includeTableName = false)
        {
            string result = "IntercomGroupGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Intercom_Address, with an underscore, unlike the two Intercom GUID columns
        /// above.
        /// </summary>
        public string FnIntercomAddress(bool includeTableName = false)
        {
            string result = "Intercom_Address";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnIntercomAddressCAIRS(bool includeTableName = false)
        {
            string result = "Intercom_Address_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns AcdGroupGUID, with Acd in mixed case rather than all capitals.
        /// </summary>
        public string FnAcdGroupGUID(bool includeTableName = false)
        {
            string result = "AcdGroupGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnAcdGroupGUIDCAIRS(bool includeTableName = false)
        {
            string result = "AcdGroupGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns the bare word Options.
        /// </summary>
        public string FnOptions(bool includeTableName = false)
        {
            string result = "Options";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnOptionsCAIRS(bool includeTableName = false)
        {
            string result = "Options_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns LCC.
        /// </summary>
        public string FnLCC(bool includeTableName = false)
        {
            string result = "LCC";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnLCCCAIRS(bool includeTableName = false)
        {
            string result = "LCC_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Expansion_Module. The next column's name begins with this same text, so a prefix
        /// match on names would find both.
        /// </summary>
        public string FnExpansionModule(bool includeTableName = false)
        {
            string result = "Expansion_Module";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnExpansionModuleCAIRS(bool includeTableName = false)
        {
            string result = "Expansion_Module_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Expansion_Module_Count.
        /// </summary>
        public string FnExpansionModuleCount(bool includeTableName = false)
        {
            string result = "Expansion_Module_Count";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Companion Expansion_Module_Count_CAIRS; the suffix goes after Count, not after Module.
        /// </summary>
        public string FnExpansionModuleCountCAIRS(bool includeTableName = false)
        {
            string result = "Expansion_Module_Count_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns BuildingGUID; the location columns Floor, Room and Jack come just after it.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string result = "BuildingGUID";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnBuildingGUIDCAIRS(bool includeTableName = false)
        {
            string result = "BuildingGUID_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Floor.
        /// </summary>
        public string FnFloor(bool includeTableName = false)
        {
            string result = "Floor";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnFloorCAIRS(bool includeTableName = false)
        {
            string result = "Floor_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Room.
        /// </summary>
        public string FnRoom(bool includeTableName = false)
        {
            string result = "Room";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnRoomCAIRS(bool includeTableName = false)
        {
            string result = "Room_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Jack.
        /// </summary>
        public string FnJack(bool includeTableName = false)
        {
            string result = "Jack";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnJackCAIRS(bool includeTableName = false)
        {
            string result = "Jack_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// First of three numbered columns, Connectivity_Misc_1 through Connectivity_Misc_3.
        /// </summary>
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            string result = "Connectivity_Misc_1";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnConnectivityMisc1CAIRS(bool includeTableName = false)
        {
            string result = "Connectivity_Misc_1_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Connectivity_Misc_2.
        /// </summary>
        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            string result = "Connectivity_Misc_2";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnConnectivityMisc2CAIRS(bool includeTableName = false)
        {
            string result = "Connectivity_Misc_2_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns Connectivity_Misc_3, the last of that series.
        /// </summary>
        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            string result = "Connectivity_Misc_3";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnConnectivityMisc3CAIRS(bool includeTableName = false)
        {
            string result = "Connectivity_Misc_3_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns BFTN.
        /// </summary>
        public string FnBFTN(bool includeTableName = false)
        {
            string result = "BFTN";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnBFTNCAIRS(bool includeTableName = false)
        {
            string result = "BFTN_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns the bare Channel, separate from Button_Channel earlier.
        /// </summary>
        public string FnChannel(bool includeTableName = false)
        {
            string result = "Channel";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        public string FnChannelCAIRS(bool includeTableName = false)
        {
            string result = "Channel_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Returns PrimaryExtension, written as one word, not Primary_Extension.
        /// </summary>
        public string FnPrimaryExtension(bool includeTableName = false)
        {
            string result = "PrimaryExtension";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
        /// <summary>
        /// Last method in the class. It returns PrimaryExtension_CAIRS, or
        /// ConfiguredSetDataSyncView.PrimaryExtension_CAIRS when qualified.
        /// </summary>
        public string FnPrimaryExtensionCAIRS(bool includeTableName = false)
        {
            string result = "PrimaryExtension_CAIRS";
            if (includeTableName)
                result = "ConfiguredSetDataSyncView." + result;

            return result;
        }
    }
}
