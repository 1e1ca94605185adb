using Unique.Utilities;

namespace Unique.DTO.View.ConfiguredSetFeatureButtons {
    /// <summary>
    /// Maps each column of the ConfiguredSetFeatureButtons view to a method, so queries don't spell
    /// column names by hand. Every FnXxx method follows one pattern: it returns the bare column
    /// name by default, or "ConfiguredSetFeatureButtons.&lt;column&gt;" when includeTableName is
    /// true. The class holds no state, so any instance gives the same results and one can be
    /// shared. No quoting or bracketing is added to either form, so the text goes into the SQL
    /// exactly as returned.
    /// </summary>
    public class SchemaName {

        #region Table/View Name Function
        /// <summary>
        /// SchemaName.TableOrViewName.
        /// </summary>
        /// <returns>The table or view name.</returns>
        public string TableOrViewName() {
            // This is the only place the view name is written out, and every qualified column name
            // is built from it. Renaming the view here renames the prefix for all columns at once.
            // The value carries no schema or owner part, so a qualified name has exactly one dot,
            // for example "ConfiguredSetFeatureButtons.SetMainGUID".
            return "ConfiguredSetFeatureButtons";
        }
        #endregion    

        #region Column Name Functions

        #region FnSetMainGUID 
        /// <summary>
        /// SchemaName.SetMainGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMainGUID(bool includeTableName = false) {
            // The literal must match the view's column name exactly, with its underscores and
            // letter case. The method name is only a C# label with underscores removed, and the
            // query text uses the string. Changing it here without changing the view makes every
            // query that uses it fail at run time, not at compile time.
            var res = "SetMainGUID";
            // The default of false gives the bare name, which suits a query reading this view
            // alone. When the query joins other tables that also have a column with this name,
            // pass true. Otherwise the column can be ambiguous to the database or bind to the
            // wrong table.
            if (includeTableName) {
                // The prefix is rebuilt from TableOrViewName() on every call, so the two can't
                // drift apart. With true the result is "ConfiguredSetFeatureButtons.SetMainGUID";
                // with false it is "SetMainGUID".
                res = TableOrViewName() + "." + res;
            }
            // Returns a non-null, non-empty string on both paths, whatever the argument.
            return res;
        }
        #endregion    

        #region FnSiteGUID 
        /// <summary>
        /// SchemaName.SiteGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSiteGUID(bool includeTableName = false) {
            // A bare "SiteGUID" is a likely name for other tables to share, so pass true when this
            // view is joined to them.
            var res = "SiteGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetDeviceIdentifier 
        /// <summary>
        /// SchemaName.Set_Device_Identifier.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetDeviceIdentifier(bool includeTableName = false) {
            // The column name keeps its underscores while the method name drops them.
            // FnSetDeviceIdentifier(true) returns
            // "ConfiguredSetFeatureButtons.Set_Device_Identifier".
            var res = "Set_Device_Identifier";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSwitchGUID 
        /// <summary>
        /// SchemaName.SwitchGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSwitchGUID(bool includeTableName = false) {
            var res = "SwitchGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnOrganizationGUID 
        /// <summary>
        /// SchemaName.OrganizationGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnOrganizationGUID(bool includeTableName = false) {
            var res = "OrganizationGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSubscriberGUID 
        /// <summary>
        /// SchemaName.SubscriberGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSubscriberGUID(bool includeTableName = false) {
            var res = "SubscriberGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnTCOGuid 
        /// <summary>
        /// SchemaName.TCOGuid.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnTCOGuid(bool includeTableName = false) {
            // The literal ends in "Guid" rather than the "GUID" used by the other key columns. It
            // has to stay as written to match the view.
            var res = "TCOGuid";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetTemplateGUID 
        /// <summary>
        /// SchemaName.SetTemplateGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetTemplateGUID(bool includeTableName = false) {
            var res = "SetTemplateGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetTypeGUID 
        /// <summary>
        /// SchemaName.SetTypeGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetTypeGUID(bool includeTableName = false) {
            var res = "SetTypeGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPortGUID 
        /// <summary>
        /// SchemaName.PortGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPortGUID(bool includeTableName = false) {
            var res = "PortGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPortDescription 
        /// <summary>
        /// SchemaName.PortDescription.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPortDescription(bool includeTableName = false) {
            var res = "PortDescription";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnFeatureKeyMapGUID 
        /// <summary>
        /// SchemaName.FeatureKeyMapGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnFeatureKeyMapGUID(bool includeTableName = false) {
            var res = "FeatureKeyMapGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnTroubleRestorationPriority 
        /// <summary>
        /// SchemaName.Trouble_Restoration_Priority.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnTroubleRestorationPriority(bool includeTableName = false) {
            // This is a separate column from "Trouble_Priority", which FnTroublePriority returns;
            // one can't stand in for the other.
            var res = "Trouble_Restoration_Priority";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnIPAddress 
        /// <summary>
        /// SchemaName.IP_Address.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnIPAddress(bool includeTableName = false) {
            var res = "IP_Address";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnMACAddress 
        /// <summary>
        /// SchemaName.MAC_Address.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnMACAddress(bool includeTableName = false) {
            var res = "MAC_Address";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc1 
        /// <summary>
        /// SchemaName.Set_Misc_1.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc1(bool includeTableName = false) {
            // The number in each FnSetMiscN method name is the same as the column suffix, so
            // FnSetMisc10 returns "Set_Misc_10". There is no leading zero, which matters if the
            // names are ever sorted or built in a loop. The set runs from 1 to 20.
            var res = "Set_Misc_1";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc2 
        /// <summary>
        /// SchemaName.Set_Misc_2.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc2(bool includeTableName = false) {
            var res = "Set_Misc_2";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc3 
        /// <summary>
        /// SchemaName.Set_Misc_3.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc3(bool includeTableName = false) {
            var res = "Set_Misc_3";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc4 
        /// <summary>
        /// SchemaName.Set_Misc_4.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc4(bool includeTableName = false) {
            var res = "Set_Misc_4";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc5 
        /// <summary>
        /// SchemaName.Set_Misc_5.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc5(bool includeTableName = false) {
            var res = "Set_Misc_5";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc6 
        /// <summary>
        /// SchemaName.Set_Misc_6.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc6(bool includeTableName = false) {
            var res = "Set_Misc_6";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc7 
        /// <summary>
        /// SchemaName.Set_Misc_7.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc7(bool includeTableName = false) {
            var res = "Set_Misc_7";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc8 
        /// <summary>
        /// SchemaName.Set_Misc_8.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc8(bool includeTableName = false) {
            var res = "Set_Misc_8";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc9 
        /// <summary>
        /// SchemaName.Set_Misc_9.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc9(bool includeTableName = false) {
            var res = "Set_Misc_9";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc10 
        /// <summary>
        /// SchemaName.Set_Misc_10.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc10(bool includeTableName = false) {
            var res = "Set_Misc_10";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc11 
        /// <summary>
        /// SchemaName.Set_Misc_11.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc11(bool includeTableName = false) {
            var res = "Set_Misc_11";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc12 
        /// <summary>
        /// SchemaName.Set_Misc_12.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc12(bool includeTableName = false) {
            var res = "Set_Misc_12";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc13 
        /// <summary>
        /// SchemaName.Set_Misc_13.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc13(bool includeTableName = false) {
            var res = "Set_Misc_13";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc14 
        /// <summary>
        /// SchemaName.Set_Misc_14.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc14(bool includeTableName = false) {
            var res = "Set_Misc_14";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc15 
        /// <summary>
        /// SchemaName.Set_Misc_15.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc15(bool includeTableName = false) {
            var res = "Set_Misc_15";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc16 
        /// <summary>
        /// SchemaName.Set_Misc_16.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc16(bool includeTableName = false) {
            var res = "Set_Misc_16";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc17 
        /// <summary>
        /// SchemaName.Set_Misc_17.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc17(bool includeTableName = false) {
            var res = "Set_Misc_17";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc18 
        /// <summary>
        /// SchemaName.Set_Misc_18.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc18(bool includeTableName = false) {
            var res = "Set_Misc_18";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc19 
        /// <summary>
        /// SchemaName.Set_Misc_19.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc19(bool includeTableName = false) {
            var res = "Set_Misc_19";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetMisc20 
        /// <summary>
        /// SchemaName.Set_Misc_20.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetMisc20(bool includeTableName = false) {
            var res = "Set_Misc_20";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetNameInSwitch 
        /// <summary>
        /// SchemaName.Set_Name_In_Switch.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetNameInSwitch(bool includeTableName = false) {
            var res = "Set_Name_In_Switch";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnHybridDigital 
        /// <summary>
        /// SchemaName.Hybrid_Digital.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnHybridDigital(bool includeTableName = false) {
            var res = "Hybrid_Digital";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPrimaryNumberButton 
        /// <summary>
        /// SchemaName.Primary_Number_Button.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPrimaryNumberButton(bool includeTableName = false) {
            var res = "Primary_Number_Button";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCoveragePath1 
        /// <summary>
        /// SchemaName.Coverage_Path_1.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCoveragePath1(bool includeTableName = false) {
            var res = "Coverage_Path_1";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCoveragePath2 
        /// <summary>
        /// SchemaName.Coverage_Path_2.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCoveragePath2(bool includeTableName = false) {
            var res = "Coverage_Path_2";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnEmergencyResponseLocationGUID 
        /// <summary>
        /// SchemaName.EmergencyResponseLocationGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnEmergencyResponseLocationGUID(bool includeTableName = false) {
            var res = "EmergencyResponseLocationGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetButtonGUID 
        /// <summary>
        /// SchemaName.SetButtonGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetButtonGUID(bool includeTableName = false) {
            // The view's key for a button row is read through this column, and "SetGUID" points to
            // the set that owns the button. The two are different columns and are not
            // interchangeable in joins.
            var res = "SetButtonGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSetGUID 
        /// <summary>
        /// SchemaName.SetGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSetGUID(bool includeTableName = false) {
            var res = "SetGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnButtonNumber 
        /// <summary>
        /// SchemaName.Button_Number.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnButtonNumber(bool includeTableName = false) {
            // "Button_Number" and "Button_Type" describe the button row itself. They are not
            // columns of the set.
            var res = "Button_Number";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnButtonType 
        /// <summary>
        /// SchemaName.Button_Type.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnButtonType(bool includeTableName = false) {
            var res = "Button_Type";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnButtonChannel 
        /// <summary>
        /// SchemaName.Button_Channel.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnButtonChannel(bool includeTableName = false) {
            // This is a separate column from the plain "Channel" that FnChannel returns near the
            // end of the class.
            var res = "Button_Channel";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryLineGUID 
        /// <summary>
        /// SchemaName.DirectoryLineGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryLineGUID(bool includeTableName = false) {
            // "DirectoryLineGUID", "PrimaryDirectoryLineListingGUID" and "NumberPlanListingGUID"
            // are three separate columns. Each method returns only its own literal.
            var res = "DirectoryLineGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnNumberPlanListingGUID 
        /// <summary>
        /// SchemaName.NumberPlanListingGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnNumberPlanListingGUID(bool includeTableName = false) {
            var res = "NumberPlanListingGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPrimaryDirectoryLineListingGUID 
        /// <summary>
        /// SchemaName.PrimaryDirectoryLineListingGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPrimaryDirectoryLineListingGUID(bool includeTableName = false) {
            var res = "PrimaryDirectoryLineListingGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirLinePropsGUID 
        /// <summary>
        /// SchemaName.DirLinePropsGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirLinePropsGUID(bool includeTableName = false) {
            // "DirLinePropsGUID" and "DirectoryLinePropertiesGUID", from
            // FnDirectoryLinePropertiesGUID, are both present as separate columns. Keep each
            // method pointing at its own literal and don't merge them.
            var res = "DirLinePropsGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnTroublePriority 
        /// <summary>
        /// SchemaName.Trouble_Priority.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnTroublePriority(bool includeTableName = false) {
            // This is a separate column from "Trouble_Restoration_Priority", which
            // FnTroubleRestorationPriority returns.
            var res = "Trouble_Priority";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnYearlyAuditDate 
        /// <summary>
        /// SchemaName.Yearly_Audit_Date.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnYearlyAuditDate(bool includeTableName = false) {
            var res = "Yearly_Audit_Date";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnInstallDate 
        /// <summary>
        /// SchemaName.Install_Date.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnInstallDate(bool includeTableName = false) {
            var res = "Install_Date";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPersonnel 
        /// <summary>
        /// SchemaName.Personnel.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPersonnel(bool includeTableName = false) {
            var res = "Personnel";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnJobDescription 
        /// <summary>
        /// SchemaName.Job_Description.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnJobDescription(bool includeTableName = false) {
            var res = "Job_Description";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnOfficeSymbol 
        /// <summary>
        /// SchemaName.Office_Symbol.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnOfficeSymbol(bool includeTableName = false) {
            var res = "Office_Symbol";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnContactPhoneNumber 
        /// <summary>
        /// SchemaName.Contact_Phone_Number.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnContactPhoneNumber(bool includeTableName = false) {
            var res = "Contact_Phone_Number";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnKeyWord 
        /// <summary>
        /// SchemaName.Key_Word.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnKeyWord(bool includeTableName = false) {
            var res = "Key_Word";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPublicDisplayName 
        /// <summary>
        /// SchemaName.Public_Display_Name.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPublicDisplayName(bool includeTableName = false) {
            var res = "Public_Display_Name";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPrivateDisplayName 
        /// <summary>
        /// SchemaName.Private_Display_Name.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPrivateDisplayName(bool includeTableName = false) {
            var res = "Private_Display_Name";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnLongDisplayName 
        /// <summary>
        /// SchemaName.Long_Display_Name.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnLongDisplayName(bool includeTableName = false) {
            var res = "Long_Display_Name";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPublishing 
        /// <summary>
        /// SchemaName.Publishing.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPublishing(bool includeTableName = false) {
            var res = "Publishing";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnAltNumber 
        /// <summary>
        /// SchemaName.Alt_Number.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnAltNumber(bool includeTableName = false) {
            var res = "Alt_Number";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc1 
        /// <summary>
        /// SchemaName.Directory_Misc_1.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc1(bool includeTableName = false) {
            // The Directory_Misc columns run from 1 to 10. As with Set_Misc, the method's number
            // is the column suffix without padding, so FnDirectoryMisc10 returns
            // "Directory_Misc_10".
            var res = "Directory_Misc_1";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc2 
        /// <summary>
        /// SchemaName.Directory_Misc_2.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc2(bool includeTableName = false) {
            var res = "Directory_Misc_2";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc3 
        /// <summary>
        /// SchemaName.Directory_Misc_3.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc3(bool includeTableName = false) {
            var res = "Directory_Misc_3";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc4 
        /// <summary>
        /// SchemaName.Directory_Misc_4.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc4(bool includeTableName = false) {
            var res = "Directory_Misc_4";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc5 
        /// <summary>
        /// SchemaName.Directory_Misc_5.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc5(bool includeTableName = false) {
            var res = "Directory_Misc_5";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc6 
        /// <summary>
        /// SchemaName.Directory_Misc_6.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc6(bool includeTableName = false) {
            var res = "Directory_Misc_6";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc7 
        /// <summary>
        /// SchemaName.Directory_Misc_7.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc7(bool includeTableName = false) {
            var res = "Directory_Misc_7";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc8 
        /// <summary>
        /// SchemaName.Directory_Misc_8.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc8(bool includeTableName = false) {
            var res = "Directory_Misc_8";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc9 
        /// <summary>
        /// SchemaName.Directory_Misc_9.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc9(bool includeTableName = false) {
            var res = "Directory_Misc_9";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryMisc10 
        /// <summary>
        /// SchemaName.Directory_Misc_10.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryMisc10(bool includeTableName = false) {
            var res = "Directory_Misc_10";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCallAppearanceNumber 
        /// <summary>
        /// SchemaName.Call_Appearance_Number.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCallAppearanceNumber(bool includeTableName = false) {
            var res = "Call_Appearance_Number";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnActiveOrSuspended 
        /// <summary>
        /// SchemaName.Active_Or_Suspended.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnActiveOrSuspended(bool includeTableName = false) {
            var res = "Active_Or_Suspended";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDirectoryLinePropertiesGUID 
        /// <summary>
        /// SchemaName.DirectoryLinePropertiesGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDirectoryLinePropertiesGUID(bool includeTableName = false) {
            // This is a separate column from "DirLinePropsGUID", which FnDirLinePropsGUID returns;
            // see the note there.
            var res = "DirectoryLinePropertiesGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnClassOfServiceGUID 
        /// <summary>
        /// SchemaName.ClassOfServiceGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnClassOfServiceGUID(bool includeTableName = false) {
            // The class-of-service and class-of-restriction keys come in three forms each: plain,
            // Data and Voice. Every form is its own column, so pick the method whose name matches
            // the form the query needs.
            var res = "ClassOfServiceGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnClassOfServiceDataGUID 
        /// <summary>
        /// SchemaName.ClassOfServiceDataGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnClassOfServiceDataGUID(bool includeTableName = false) {
            var res = "ClassOfServiceDataGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnClassOfServiceVoiceGUID 
        /// <summary>
        /// SchemaName.ClassOfServiceVoiceGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnClassOfServiceVoiceGUID(bool includeTableName = false) {
            var res = "ClassOfServiceVoiceGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnClassOfRestrictionGUID 
        /// <summary>
        /// SchemaName.ClassOfRestrictionGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnClassOfRestrictionGUID(bool includeTableName = false) {
            var res = "ClassOfRestrictionGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnClassOfRestrictionDataGUID 
        /// <summary>
        /// SchemaName.ClassOfRestrictionDataGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnClassOfRestrictionDataGUID(bool includeTableName = false) {
            var res = "ClassOfRestrictionDataGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnClassOfRestrictionVoiceGUID 
        /// <summary>
        /// SchemaName.ClassOfRestrictionVoiceGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false) {
            var res = "ClassOfRestrictionVoiceGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSwitchSpeedDialGroup1GUID 
        /// <summary>
        /// SchemaName.SwitchSpeedDialGroup1GUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false) {
            // The group number sits inside the name, giving "SwitchSpeedDialGroup1GUID" rather
            // than a trailing suffix. A name built from a pattern has to follow this shape.
            var res = "SwitchSpeedDialGroup1GUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSwitchSpeedDialGroup2GUID 
        /// <summary>
        /// SchemaName.SwitchSpeedDialGroup2GUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false) {
            var res = "SwitchSpeedDialGroup2GUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCustomerGroup 
        /// <summary>
        /// SchemaName.Customer_Group.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCustomerGroup(bool includeTableName = false) {
            var res = "Customer_Group";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCustomerSubGroup 
        /// <summary>
        /// SchemaName.Customer_SubGroup.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCustomerSubGroup(bool includeTableName = false) {
            // Only the "Group" part is joined without an underscore here, so the literal is
            // "Customer_SubGroup". It must match the view as written.
            var res = "Customer_SubGroup";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCXGRP 
        /// <summary>
        /// SchemaName.CXGRP.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCXGRP(bool includeTableName = false) {
            var res = "CXGRP";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnRAX 
        /// <summary>
        /// SchemaName.RAX.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnRAX(bool includeTableName = false) {
            var res = "RAX";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnRingType 
        /// <summary>
        /// SchemaName.Ring_Type.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnRingType(bool includeTableName = false) {
            var res = "Ring_Type";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPassword 
        /// <summary>
        /// SchemaName.Password.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPassword(bool includeTableName = false) {
            // Only the column name is returned here, not any stored value.
            var res = "Password";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnProfile 
        /// <summary>
        /// SchemaName.Profile.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnProfile(bool includeTableName = false) {
            var res = "Profile";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnFeaturePackageGUID 
        /// <summary>
        /// SchemaName.FeaturePackageGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnFeaturePackageGUID(bool includeTableName = false) {
            var res = "FeaturePackageGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnILNATT 
        /// <summary>
        /// SchemaName.ILNATT.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnILNATT(bool includeTableName = false) {
            var res = "ILNATT";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnZone 
        /// <summary>
        /// SchemaName.Zone.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnZone(bool includeTableName = false) {
            var res = "Zone";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnKeyDialToneFeature 
        /// <summary>
        /// SchemaName.Key_Dial_Tone_Feature.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnKeyDialToneFeature(bool includeTableName = false) {
            var res = "Key_Dial_Tone_Feature";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCOSNameGUID 
        /// <summary>
        /// SchemaName.COSNameGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCOSNameGUID(bool includeTableName = false) {
            // "COSNameGUID" and "CORNameGUID" are separate from the ClassOfServiceGUID and
            // ClassOfRestrictionGUID columns above. Each method returns only its own literal.
            var res = "COSNameGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCORNameGUID 
        /// <summary>
        /// SchemaName.CORNameGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCORNameGUID(bool includeTableName = false) {
            var res = "CORNameGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnHunt 
        /// <summary>
        /// SchemaName.Hunt.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnHunt(bool includeTableName = false) {
            var res = "Hunt";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPClientType 
        /// <summary>
        /// SchemaName.SIP_Client_Type.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPClientType(bool includeTableName = false) {
            // The SIP columns all share the "SIP_" prefix with underscores, while the method names
            // run the words together. FnSIPEPName(true) returns
            // "ConfiguredSetFeatureButtons.SIP_EP_Name".
            var res = "SIP_Client_Type";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPEPName 
        /// <summary>
        /// SchemaName.SIP_EP_Name.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPEPName(bool includeTableName = false) {
            var res = "SIP_EP_Name";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPVMGName 
        /// <summary>
        /// SchemaName.SIP_VMG_Name.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPVMGName(bool includeTableName = false) {
            var res = "SIP_VMG_Name";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPDN 
        /// <summary>
        /// SchemaName.SIP_DN.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPDN(bool includeTableName = false) {
            var res = "SIP_DN";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPTimeZone 
        /// <summary>
        /// SchemaName.SIP_Time_Zone.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPTimeZone(bool includeTableName = false) {
            var res = "SIP_Time_Zone";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPLocation 
        /// <summary>
        /// SchemaName.SIP_Location.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPLocation(bool includeTableName = false) {
            var res = "SIP_Location";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPPackage 
        /// <summary>
        /// SchemaName.SIP_Package.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPPackage(bool includeTableName = false) {
            var res = "SIP_Package";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPURI 
        /// <summary>
        /// SchemaName.SIP_URI.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPURI(bool includeTableName = false) {
            var res = "SIP_URI";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPSubDomain 
        /// <summary>
        /// SchemaName.SIP_Sub_Domain.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPSubDomain(bool includeTableName = false) {
            var res = "SIP_Sub_Domain";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPGroupDN 
        /// <summary>
        /// SchemaName.SIP_Group_DN.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPGroupDN(bool includeTableName = false) {
            var res = "SIP_Group_DN";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSIPGroupType 
        /// <summary>
        /// SchemaName.SIP_Group_Type.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSIPGroupType(bool includeTableName = false) {
            var res = "SIP_Group_Type";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCICMUser 
        /// <summary>
        /// SchemaName.CICM_User.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCICMUser(bool includeTableName = false) {
            var res = "CICM_User";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnEnterprise 
        /// <summary>
        /// SchemaName.Enterprise.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnEnterprise(bool includeTableName = false) {
            var res = "Enterprise";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnLineClassCodeGUID 
        /// <summary>
        /// SchemaName.LineClassCodeGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnLineClassCodeGUID(bool includeTableName = false) {
            var res = "LineClassCodeGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDataLineClassCodeGUID 
        /// <summary>
        /// SchemaName.DataLineClassCodeGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDataLineClassCodeGUID(bool includeTableName = false) {
            var res = "DataLineClassCodeGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnSwitchHuntGroup 
        /// <summary>
        /// SchemaName.Switch_Hunt_Group.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnSwitchHuntGroup(bool includeTableName = false) {
            var res = "Switch_Hunt_Group";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnLHK 
        /// <summary>
        /// SchemaName.LHK.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnLHK(bool includeTableName = false) {
            var res = "LHK";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnFDN 
        /// <summary>
        /// SchemaName.FDN.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnFDN(bool includeTableName = false) {
            var res = "FDN";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnDES 
        /// <summary>
        /// SchemaName.DES.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnDES(bool includeTableName = false) {
            var res = "DES";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnLNRS 
        /// <summary>
        /// SchemaName.LNRS.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnLNRS(bool includeTableName = false) {
            var res = "LNRS";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnLPK 
        /// <summary>
        /// SchemaName.LPK.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnLPK(bool includeTableName = false) {
            var res = "LPK";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnRCO 
        /// <summary>
        /// SchemaName.RCO.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnRCO(bool includeTableName = false) {
            var res = "RCO";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnAST 
        /// <summary>
        /// SchemaName.AST.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnAST(bool includeTableName = false) {
            var res = "AST";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnIAPG 
        /// <summary>
        /// SchemaName.IAPG.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnIAPG(bool includeTableName = false) {
            var res = "IAPG";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnVoiceMail 
        /// <summary>
        /// SchemaName.VoiceMail.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnVoiceMail(bool includeTableName = false) {
            var res = "VoiceMail";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCallPickUpGroupMemberGUID 
        /// <summary>
        /// SchemaName.CallPickUpGroupMemberGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCallPickUpGroupMemberGUID(bool includeTableName = false) {
            var res = "CallPickUpGroupMemberGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCallPickUpGroupGUID 
        /// <summary>
        /// SchemaName.CallPickUpGroupGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCallPickUpGroupGUID(bool includeTableName = false) {
            var res = "CallPickUpGroupGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnCPUOptions 
        /// <summary>
        /// SchemaName.CPU_Options.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnCPUOptions(bool includeTableName = false) {
            var res = "CPU_Options";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnIntercomGroupMemberGUID 
        /// <summary>
        /// SchemaName.IntercomGroupMemberGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnIntercomGroupMemberGUID(bool includeTableName = false) {
            var res = "IntercomGroupMemberGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnIntercomGroupGUID 
        /// <summary>
        /// SchemaName.IntercomGroupGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnIntercomGroupGUID(bool includeTableName = false) {
            var res = "IntercomGroupGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnIntercomAddress 
        /// <summary>
        /// SchemaName.Intercom_Address.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnIntercomAddress(bool includeTableName = false) {
            var res = "Intercom_Address";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnAcdGroupGUID 
        /// <summary>
        /// SchemaName.AcdGroupGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnAcdGroupGUID(bool includeTableName = false) {
            var res = "AcdGroupGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnBuildingGUID 
        /// <summary>
        /// SchemaName.BuildingGUID.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnBuildingGUID(bool includeTableName = false) {
            var res = "BuildingGUID";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnFloor 
        /// <summary>
        /// SchemaName.Floor.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnFloor(bool includeTableName = false) {
            var res = "Floor";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnRoom 
        /// <summary>
        /// SchemaName.Room.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnRoom(bool includeTableName = false) {
            var res = "Room";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnJack 
        /// <summary>
        /// SchemaName.Jack.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnJack(bool includeTableName = false) {
            var res = "Jack";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnConnectivityMisc1 
        /// <summary>
        /// SchemaName.Connectivity_Misc_1.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnConnectivityMisc1(bool includeTableName = false) {
            // The Connectivity_Misc columns run from 1 to 3, and the number is the column suffix,
            // so FnConnectivityMisc3 returns "Connectivity_Misc_3".
            var res = "Connectivity_Misc_1";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnConnectivityMisc2 
        /// <summary>
        /// SchemaName.Connectivity_Misc_2.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnConnectivityMisc2(bool includeTableName = false) {
            var res = "Connectivity_Misc_2";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnConnectivityMisc3 
        /// <summary>
        /// SchemaName.Connectivity_Misc_3.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnConnectivityMisc3(bool includeTableName = false) {
            var res = "Connectivity_Misc_3";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnBFTN 
        /// <summary>
        /// SchemaName.BFTN.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnBFTN(bool includeTableName = false) {
            var res = "BFTN";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnPrimaryExtension 
        /// <summary>
        /// SchemaName.PrimaryExtension.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnPrimaryExtension(bool includeTableName = false) {
            var res = "PrimaryExtension";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnOptions 
        /// <summary>
        /// SchemaName.Options.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnOptions(bool includeTableName = false) {
            var res = "Options";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnLCC 
        /// <summary>
        /// SchemaName.LCC.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnLCC(bool includeTableName = false) {
            var res = "LCC";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnExpansionModule 
        /// <summary>
        /// SchemaName.Expansion_Module.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnExpansionModule(bool includeTableName = false) {
            var res = "Expansion_Module";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnExpansionModuleCount 
        /// <summary>
        /// SchemaName.Expansion_Module_Count.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnExpansionModuleCount(bool includeTableName = false) {
            // "Expansion_Module_Count" and "Expansion_Module" are separate columns.
            var res = "Expansion_Module_Count";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #region FnChannel 
        /// <summary>
        /// SchemaName.Channel.
        /// </summary>
        /// <param name="includeTableName">Include the table/view name.</param>
        /// <returns>The column name.</returns>
        public string FnChannel(bool includeTableName = false) {
            // This is a separate column from "Button_Channel", which FnButtonChannel returns.
            var res = "Channel";
            if (includeTableName) {
                res = TableOrViewName() + "." + res;
            }
            return res;
        }
        #endregion    

        #endregion
    }
}
