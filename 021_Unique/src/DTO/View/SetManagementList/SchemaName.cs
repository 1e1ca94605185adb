/*
 * Supplies fixed name strings for SetManagementList and for each of its columns, so callers can
 * get these names from methods instead of typing string literals. TableOrViewName gives the bare
 * SetManagementList name. Every Fn method returns one column name, either alone or in the dotted
 * "SetManagementList.Column" form when its flag is true. The class has no fields, so results never
 * depend on call order or on which instance is used. Each method builds a new string on every call
 * and never returns null or an empty value.
 */
namespace Unique.DTO.View.SetManagementList
{
    /// <summary>
    /// Has no state and no constructor logic, so a new instance and a shared instance give exactly
    /// the same results; creating one per use only costs an allocation.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare name with no schema prefix, brackets or quotes. The Fn methods do not
        /// call this method; each repeats the same literal in its own prefix, so renaming here
        /// alone leaves every qualified column name pointing at the old name.
        /// </summary>
        public string TableOrViewName()
        {
            return "SetManagementList";
        }

        /// <summary>
        /// Sets the pattern that every Fn method below repeats: start from the column name and,
        /// only when includeTableName is true, prepend the name and a dot. Example: FnGUID() gives
        /// "GUID", and FnGUID(true) gives "SetManagementList.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // Holds the unqualified column name; it is the result whenever the caller leaves
            // includeTableName at its default of false.
            string _s = "GUID";

            // Only true adds the prefix. Qualifying matters where the same column name could also
            // come from another source, such as a join, and the bare name would then be ambiguous.
            if (includeTableName)
            {
                // Builds the qualified form by plain concatenation. Given "GUID", the 17-character
                // prefix, the dot and the 4-character name give a 22-character result.
                _s = "SetManagementList" + "." + _s;
            }
            // Returns a new string each time, so callers may keep or change their copy without
            // affecting later calls.
            return _s;
        }
        /// <summary>
        /// Returns "SiteGUID", or "SetManagementList.SiteGUID" when qualified. It is a separate
        /// column from the one FnSite names, so the two are not interchangeable.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string _s = "SiteGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Site", or "SetManagementList.Site" when qualified. This is the readable site
        /// column, as opposed to the SiteGUID column above.
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string _s = "Site";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnBuilding(bool includeTableName = false)
        {
            string _s = "Building";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Directory_Building_Name". From here on, many column strings use underscores
        /// that the method names leave out, so code that turns a method name into a column name by
        /// rule would get them wrong; call the method instead.
        /// </summary>
        public string FnDirectoryBuildingName(bool includeTableName = false)
        {
            string _s = "Directory_Building_Name";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Primary_Number", or "SetManagementList.Primary_Number" when qualified. It is a
        /// different column from the plain "Number" that FnNumber returns next.
        /// </summary>
        public string FnPrimaryNumber(bool includeTableName = false)
        {
            string _s = "Primary_Number";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Number". A bare word like this is the kind of name most likely to collide with
        /// a column from another source, so pass true where that can happen.
        /// </summary>
        public string FnNumber(bool includeTableName = false)
        {
            string _s = "Number";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "BuildingGUID", or the qualified form. It sits next to the readable Building and
        /// Directory_Building_Name columns and is a separate value from both.
        /// </summary>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string _s = "BuildingGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnFloor(bool includeTableName = false)
        {
            string _s = "Floor";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnRoom(bool includeTableName = false)
        {
            string _s = "Room";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnJack(bool includeTableName = false)
        {
            string _s = "Jack";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Begins three numbered connectivity slots, Connectivity_Misc_1 to Connectivity_Misc_3.
        /// Each has its own method, so code that loops over the slots must call the three methods
        /// by name rather than build the names with a counter.
        /// </summary>
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            string _s = "Connectivity_Misc_1";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            string _s = "Connectivity_Misc_2";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            string _s = "Connectivity_Misc_3";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// The returned text is "Alternate_location" with a lowercase l, unlike the method name.
        /// Keep that exact casing when matching it against names that compare case-sensitively.
        /// </summary>
        public string FnAlternatelocation(bool includeTableName = false)
        {
            string _s = "Alternate_location";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Organization". Together with the next two methods it covers three separate
        /// columns: the name, Organization_Path and OrganizationGUID.
        /// </summary>
        public string FnOrganization(bool includeTableName = false)
        {
            string _s = "Organization";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnOrganizationPath(bool includeTableName = false)
        {
            string _s = "Organization_Path";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string _s = "OrganizationGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSubscriber(bool includeTableName = false)
        {
            string _s = "Subscriber";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnJobDescription(bool includeTableName = false)
        {
            string _s = "Job_Description";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "LineClassCodeGUID" with no underscores, unlike the class-of-service and
        /// class-of-restriction columns that follow.
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false)
        {
            string _s = "LineClassCodeGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Class_Of_Service". The next method returns "Class_Of_Service_Name", so the two
        /// columns share a prefix. Check the full string when looking for one of them by name or
        /// prefix.
        /// </summary>
        public string FnClassOfService(bool includeTableName = false)
        {
            string _s = "Class_Of_Service";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnClassOfServiceName(bool includeTableName = false)
        {
            string _s = "Class_Of_Service_Name";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnClassOfRestriction(bool includeTableName = false)
        {
            string _s = "Class_Of_Restriction";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnClassOfRestrictionName(bool includeTableName = false)
        {
            string _s = "Class_Of_Restriction_Name";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "SwitchClassOfServiceGUID". It and the restriction counterpart below keep the
        /// camel-case, no-underscore style of the other GUID columns.
        /// </summary>
        public string FnSwitchClassOfServiceGUID(bool includeTableName = false)
        {
            string _s = "SwitchClassOfServiceGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSwitchClassOfRestrictionGUID(bool includeTableName = false)
        {
            string _s = "SwitchClassOfRestrictionGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "COSNameGUID", and the next method returns "CORNameGUID". The strings differ
        /// only in their third letter, so check which one a caller needs.
        /// </summary>
        public string FnCOSNameGUID(bool includeTableName = false)
        {
            string _s = "COSNameGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnCORNameGUID(bool includeTableName = false)
        {
            string _s = "CORNameGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Trouble_Restoration_Priority", or the qualified form. As in every method here,
        /// the flag changes only the prefix and never the column part.
        /// </summary>
        public string FnTroubleRestorationPriority(bool includeTableName = false)
        {
            string _s = "Trouble_Restoration_Priority";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnOfficeSymbol(bool includeTableName = false)
        {
            string _s = "Office_Symbol";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnPortNumber(bool includeTableName = false)
        {
            string _s = "Port_Number";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnButtonNumber(bool includeTableName = false)
        {
            string _s = "Button_Number";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Set_Device". The flag only adds the prefix and does not change the column part,
        /// so the result is always "Set_Device" or "SetManagementList.Set_Device".
        /// </summary>
        public string FnSetDevice(bool includeTableName = false)
        {
            string _s = "Set_Device";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string _s = "SwitchGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Switch", and FnSwitchType below returns "SwitchType" with no underscore, while
        /// "Device_Type" keeps one. The naming styles are mixed, so copy names from these methods
        /// rather than guessing.
        /// </summary>
        public string FnSwitch(bool includeTableName = false)
        {
            string _s = "Switch";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnManufacturer(bool includeTableName = false)
        {
            string _s = "Manufacturer";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnDeviceType(bool includeTableName = false)
        {
            string _s = "Device_Type";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSwitchType(bool includeTableName = false)
        {
            string _s = "SwitchType";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Install_Date". This method returns only the column name as a string and says
        /// nothing about the column's type or format.
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string _s = "Install_Date";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnPublishing(bool includeTableName = false)
        {
            string _s = "Publishing";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "IsMultiLineHuntMember". It and the two methods after it name the "Is"-prefixed
        /// columns shown here.
        /// </summary>
        public string FnIsMultiLineHuntMember(bool includeTableName = false)
        {
            string _s = "IsMultiLineHuntMember";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnIsMultiLineHuntPrimary(bool includeTableName = false)
        {
            string _s = "IsMultiLineHuntPrimary";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnIsSpeedDialGroup(bool includeTableName = false)
        {
            string _s = "IsSpeedDialGroup";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "SubscriberGUID", a separate column from "Subscriber" and from
        /// "SubscriberTCOGUID", which the next method returns.
        /// </summary>
        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string _s = "SubscriberGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSubscriberTCOGUID(bool includeTableName = false)
        {
            string _s = "SubscriberTCOGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// The text is "TCOGuidResolved", with "Guid" in mixed case, while every other GUID column
        /// here ends in uppercase "GUID". Case-sensitive lookups must use this exact spelling.
        /// </summary>
        public string FnTCOGuidResolved(bool includeTableName = false)
        {
            string _s = "TCOGuidResolved";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnTelephoneControlOfficerGroup(bool includeTableName = false)
        {
            string _s = "Telephone_Control_Officer_Group";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Account_Number". The account columns that follow are "AccountGUID",
        /// "ChargeType", "Billing_Start_Date" and "Account_Type", and they mix underscore and
        /// camel-case styles.
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            string _s = "Account_Number";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnAccountGUID(bool includeTableName = false)
        {
            string _s = "AccountGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnChargeType(bool includeTableName = false)
        {
            string _s = "ChargeType";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnBillingStartDate(bool includeTableName = false)
        {
            string _s = "Billing_Start_Date";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnAccountType(bool includeTableName = false)
        {
            string _s = "Account_Type";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Begins twenty numbered slots, Set_Misc_1 to Set_Misc_20, each with its own method that
        /// follows the same pattern. Example: FnSetMisc1(true) gives
        /// "SetManagementList.Set_Misc_1".
        /// </summary>
        public string FnSetMisc1(bool includeTableName = false)
        {
            string _s = "Set_Misc_1";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc2(bool includeTableName = false)
        {
            string _s = "Set_Misc_2";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc3(bool includeTableName = false)
        {
            string _s = "Set_Misc_3";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc4(bool includeTableName = false)
        {
            string _s = "Set_Misc_4";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc5(bool includeTableName = false)
        {
            string _s = "Set_Misc_5";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc6(bool includeTableName = false)
        {
            string _s = "Set_Misc_6";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc7(bool includeTableName = false)
        {
            string _s = "Set_Misc_7";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc8(bool includeTableName = false)
        {
            string _s = "Set_Misc_8";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc9(bool includeTableName = false)
        {
            string _s = "Set_Misc_9";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// The number in the name has no padding: FnSetMisc10 returns "Set_Misc_10", not
        /// "Set_Misc_010". Sorting these strings as text therefore puts slot 10 before slot 2.
        /// </summary>
        public string FnSetMisc10(bool includeTableName = false)
        {
            string _s = "Set_Misc_10";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc11(bool includeTableName = false)
        {
            string _s = "Set_Misc_11";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc12(bool includeTableName = false)
        {
            string _s = "Set_Misc_12";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc13(bool includeTableName = false)
        {
            string _s = "Set_Misc_13";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc14(bool includeTableName = false)
        {
            string _s = "Set_Misc_14";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc15(bool includeTableName = false)
        {
            string _s = "Set_Misc_15";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc16(bool includeTableName = false)
        {
            string _s = "Set_Misc_16";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc17(bool includeTableName = false)
        {
            string _s = "Set_Misc_17";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc18(bool includeTableName = false)
        {
            string _s = "Set_Misc_18";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnSetMisc19(bool includeTableName = false)
        {
            string _s = "Set_Misc_19";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Set_Misc_20", the last of the twenty Set_Misc slots. None of these methods
        /// checks a slot range, because each one returns a single fixed name.
        /// </summary>
        public string FnSetMisc20(bool includeTableName = false)
        {
            string _s = "Set_Misc_20";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "ResourceManagerGUID", or the qualified form. The name is returned as is, with
        /// no quoting, in both cases.
        /// </summary>
        public string FnResourceManagerGUID(bool includeTableName = false)
        {
            string _s = "ResourceManagerGUID";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnPersonnel(bool includeTableName = false)
        {
            string _s = "Personnel";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Begins ten numbered directory slots, Directory_Misc_1 to Directory_Misc_10. Like the
        /// other numbered groups, each slot has its own method, and there is no method that takes a
        /// slot number.
        /// </summary>
        public string FnDirectoryMisc1(bool includeTableName = false)
        {
            string _s = "Directory_Misc_1";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnDirectoryMisc2(bool includeTableName = false)
        {
            string _s = "Directory_Misc_2";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnDirectoryMisc3(bool includeTableName = false)
        {
            string _s = "Directory_Misc_3";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnDirectoryMisc4(bool includeTableName = false)
        {
            string _s = "Directory_Misc_4";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnDirectoryMisc5(bool includeTableName = false)
        {
            string _s = "Directory_Misc_5";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnDirectoryMisc6(bool includeTableName = false)
        {
            string _s = "Directory_Misc_6";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnDirectoryMisc7(bool includeTableName = false)
        {
            string _s = "Directory_Misc_7";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnDirectoryMisc8(bool includeTableName = false)
        {
            string _s = "Directory_Misc_8";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnDirectoryMisc9(bool includeTableName = false)
        {
            string _s = "Directory_Misc_9";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Directory_Misc_10", the last directory slot. With qualification it gives
        /// "SetManagementList.Directory_Misc_10".
        /// </summary>
        public string FnDirectoryMisc10(bool includeTableName = false)
        {
            string _s = "Directory_Misc_10";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Begins four Emergency_Location columns: Extension, Building, Floor and Room. They are
        /// separate columns from the plain Building, Floor and Room that FnBuilding, FnFloor and
        /// FnRoom return.
        /// </summary>
        public string FnEmergencyLocationExtension(bool includeTableName = false)
        {
            string _s = "Emergency_Location_Extension";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnEmergencyLocationBuilding(bool includeTableName = false)
        {
            string _s = "Emergency_Location_Building";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        public string FnEmergencyLocationFloor(bool includeTableName = false)
        {
            string _s = "Emergency_Location_Floor";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            return _s;
        }
        /// <summary>
        /// Returns "Emergency_Location_Room", or "SetManagementList.Emergency_Location_Room" when
        /// qualified. It is the last column method in the class.
        /// </summary>
        public string FnEmergencyLocationRoom(bool includeTableName = false)
        {
            string _s = "Emergency_Location_Room";

            if (includeTableName)
            {
                _s = "SetManagementList" + "." + _s;
            }
            // As in every method above, the result is never null or empty, because it always
            // includes at least the column literal.
            return _s;
        }

    }
}
