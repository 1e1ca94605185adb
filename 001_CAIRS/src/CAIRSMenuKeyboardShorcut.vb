''' <summary>
''' Keeps a two-way lookup between typed shortcut codes and menu keys, so a code such as "CI" can
''' open the "ConfiguredItem" menu and a menu can show its code. Both shared dictionaries start as
''' Nothing and are built lazily: each public lookup calls CheckInit, which creates them and runs
''' DoInitMenuShortcutKeys once, and that list feeds every pair through AddEntry. AddEntry drops
''' pairs whose menu key the current user's privileges do not make available, so the tables reflect
''' the privileges in force at first use. Menu objects passed instead of strings are reduced to
''' their DBKey before they are stored.
''' </summary>
Public Class CAIRSMenuKeyboardShorcut

    ''' <summary>
    ''' Maps shortcut code to menu key using the default ordinal, case-sensitive comparer, so "ci"
    ''' does not find the "CI" entry.
    ''' </summary>
    Private Shared m_dictShortCutVsMenuKey As Generic.Dictionary(Of String, String)
    ''' <summary>
    ''' Reverse map from menu key to shortcut code; AddEntry is the only writer, and it adds to both
    ''' maps together.
    ''' </summary>
    Private Shared m_dictMenuKeyVsShortCut As Generic.Dictionary(Of String, String)

    ''' <summary>
    ''' Returns False and sets o_shortCut to Nothing when the menu has no shortcut, which includes
    ''' menus the user lacked the privilege for when the tables were built. A Nothing p_menuKey
    ''' makes TryGetValue throw ArgumentNullException.
    ''' </summary>
    Public Shared Function TryGetShortCut(ByVal p_menuKey As String, ByRef o_shortCut As String) As Boolean
        CheckInit()
        Return m_dictMenuKeyVsShortCut.TryGetValue(p_menuKey, o_shortCut)
    End Function
    ''' <summary>
    ''' Reverse lookup for a typed code, with the same lazy initialisation and the same False and
    ''' Nothing result on a miss.
    ''' </summary>
    Public Shared Function TryGetMenuKey(ByVal p_shortCut As String, ByRef o_menuKey As String) As Boolean
        CheckInit()
        Return m_dictShortCutVsMenuKey.TryGetValue(p_shortCut, o_menuKey)
    End Function
    ''' <summary>
    ''' Overload for entries whose key lives on a menu object: the cast throws InvalidCastException
    ''' if the object is not a StandardMenuItem, and its DBKey becomes the menu key passed to the
    ''' string overload.
    ''' </summary>
    Private Shared Sub AddEntry(ByVal p_shortCut As String, ByVal p_menuItem As Unique.CAIRS.Menus.MenuBase)
        AddEntry(p_shortCut, CType(p_menuItem, Unique.Meta.Menu.StandardMenuItem).DBKey)
    End Sub
    ''' <summary>
    ''' Adds a shortcut/Menukey pair to the lookup table.
    ''' This function will do nothing if the user does not have the privileges for the menuKey.
    ''' </summary>
    ''' <param name="p_shortCut"></param>
    ''' <param name="p_menuKey">menukey for the menuItem. Menukey can be determined by using the metadata library and searching
    ''' for the class of interest e.g. ConfiguredItemGridMenu.</param>
    ''' <remarks></remarks>
    Private Shared Sub AddEntry(ByVal p_shortCut As String, ByVal p_menuKey As String)
        ' The privilege filter runs before the duplicate check, so a menu the user cannot open
        ' neither takes the shortcut nor blocks a later entry that uses the same code.
        If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.MenuItemAvailable(p_menuKey) = False Then Exit Sub
        Dim menuKeyStr As String
        ' A repeated shortcut code is treated as a mistake in the list: in debug mode it throws
        ' and names both menu keys so the clash shows during initialisation; otherwise the first
        ' registered entry keeps the code and the later one is skipped.
        If m_dictShortCutVsMenuKey.TryGetValue(p_shortCut, menuKeyStr) Then
            If Main.DebugMode Then
                Throw New Exception("Duplicate shortcut key : " & p_shortCut & vbNewLine & "Change the shortcut for one of the menus " & vbNewLine & menuKeyStr & vbNewLine & p_menuKey)
            Else
                Exit Sub
            End If
        End If

        ' Only shortcut codes are checked for duplicates; a menu key registered under two codes
        ' makes the second reverse Add raise ArgumentException after the forward Add has already
        ' stored the pair.
        m_dictShortCutVsMenuKey.Add(p_shortCut, p_menuKey)
        m_dictMenuKeyVsShortCut.Add(p_menuKey, p_shortCut)
    End Sub
    ''' <summary>
    ''' Modifier that callers combine with the shortcut, fixed at Control.
    ''' </summary>
    Public Shared ReadOnly Property KeyModifier() As Windows.Forms.Keys
        Get
            Return Windows.Forms.Keys.Control
        End Get
    End Property
    ''' <summary>
    ''' Display text for the modifier: Control shows as "Ctrl", and any other value falls back to
    ''' the enum name, e.g. Keys.Alt would show as "Alt".
    ''' </summary>
    Public Shared ReadOnly Property KeyModifierCaption() As String
        Get
            ' KeyModifier is constant, so only the Control branch is reached today; the fallback
            ' matters only if the modifier changes.
            Select Case KeyModifier
                Case Keys.Control
                    Return "Ctrl"
            End Select
            Return KeyModifier.ToString
        End Get
    End Property


    ''' <summary>
    ''' Can be called any number of times; only the first call, or a call after a dictionary has
    ''' become Nothing, does any work. The dictionaries are assigned before they are filled, so if
    ''' filling throws, such as on a debug-mode duplicate, the partly filled tables stay in place
    ''' and later calls do not retry.
    ''' </summary>
    Public Shared Sub CheckInit()
        ' Either dictionary being Nothing triggers a full rebuild that replaces both, so no old
        ' pairs survive it.
        If m_dictMenuKeyVsShortCut Is Nothing OrElse m_dictShortCutVsMenuKey Is Nothing Then
            m_dictShortCutVsMenuKey = New Generic.Dictionary(Of String, String)
            m_dictMenuKeyVsShortCut = New Generic.Dictionary(Of String, String)
            ' Runs the privilege checks, so the current user's privileges must already be loaded
            ' by the time the first lookup happens.
            DoInitMenuShortcutKeys()
        End If
    End Sub
    ''' <summary>
    ''' Lets callers build the tables ahead of the first lookup; it does nothing beyond CheckInit.
    ''' </summary>
    Public Shared Sub Init()
        CheckInit()
    End Sub
    ''' <summary>
    ''' Registration order matters: when two entries share a code, the earliest one the user may
    ''' access keeps it. Each string must match the menu key exactly, spaces and case included, for
    ''' both the privilege check and the later lookups.
    ''' </summary>
    Private Shared Sub DoInitMenuShortcutKeys()
        AddEntry("CI", "ConfiguredItem")
        AddEntry("SM", "Set Management")
        AddEntry("CS", "Configured Sets")
        ' Object-form entries construct a menu instance only to read its DBKey.
        AddEntry("CSCO", New Unique.CAIRS.Menus.CiscoPhones)
        AddEntry("5300", New Unique.CAIRS.Menus.AS5300Phones)
        AddEntry("DIR", "Directory")
        AddEntry("PD", "Published Directory")
        AddEntry("APPD", "Active Primary Published Directory")
        AddEntry("MHG", "Multiline Hunt Groups")
        AddEntry("CPG", "Call Pickup Groups")
        AddEntry("IG", "Intercom Groups")
        AddEntry("OHG", "Office Hunt Groups")
        AddEntry("DG", "Distribution Groups")
        AddEntry("ST", "Set Templates")
        AddEntry("FP", "Feature Packages")
        AddEntry("FKT", "Feature Key Templates")
        AddEntry("AUT", "Authorization Codes")
        AddEntry("CIR", "Circuits")
        AddEntry("CELL", "Cell Phone")
        AddEntry("LR", "LandRadioKey")
        AddEntry("AI", "Assigned Inventory")
        AddEntry("AE", "Configured Item By Account")
        AddEntry("OT", "Orders/Troubles")
        AddEntry("O", "Orders")
        AddEntry("MWCO", "MyWorkCenterOrders")
        AddEntry("OAM", "MyOrders")
        AddEntry("OCM", "MyCreatedOrders")
        AddEntry("HO", "HeldOrders")
        AddEntry("AAO", "AllOrders")
        AddEntry("OH", "OrderHistory")
        AddEntry("AAGO", "Projects-0")
        AddEntry("GOH", "Projects-1")
        AddEntry("TR", "Troubles")
        AddEntry("MWCT", "MyWorkCenterTroubles")
        AddEntry("TAM", "MyTroubles")
        AddEntry("TCM", "MyCreatedTroubles")
        AddEntry("HT", "HeldTroubles")
        AddEntry("AAT", "AllTroubles")
        AddEntry("TH", "TroubleHistory")
        AddEntry("GT", "General Tasks")
        AddEntry("OR", "Order Reports")
        AddEntry("AOT", "All Orders and Troubles")
        AddEntry("OTD", "All Orders and Troubles By Directory")
        AddEntry("OTC", "All Orders and Troubles By Circuit")
        AddEntry("APR", "All Portal requests")
        AddEntry("ESC", "Equipment and Service By Category")
        AddEntry("S", "Subscribers")
        AddEntry("SUB", "Subscriber Listings")
        AddEntry("POV", "Portal Views")
        AddEntry("TCOG", "Telephone Control Officer Group")
        AddEntry("TGCN", "TCOGroupControlNumbers-TCO") 'historically the abbreviation for control number is still CN therefore it makes more sense to make this tcogroupcontrolnumber (not tcocontrolnumber)
        AddEntry("RMG", "Resource Manager Group")
        AddEntry("CO", "Commanding Officers")
        AddEntry("SUP", "Supervising Managers")
        AddEntry("IN", "Inventory")
        AddEntry("EQ", "Equipment")
        AddEntry("SV", "Services")
        AddEntry("VEN", "Vendor")
        AddEntry("SP", "Service Provider")
        AddEntry("M", "Manufacturer")
        AddEntry("ACT", "Accounting")
        AddEntry("OA", "Official Accounting")
        AddEntry("OAC", "Official Accounts")
        AddEntry("RBO", "Bill Cycle - Official")
        AddEntry("BHO", "Billing History-Official")
        AddEntry("AEO", "Configured Item By Account - Official")
        AddEntry("UA", "Unofficial Accounting")
        AddEntry("UAC", "Unofficial Accounts")
        AddEntry("RBU", "Bill Cycle - Unofficial")
        AddEntry("BHU", "Billing History-Unofficial")
        AddEntry("AEU", "Configured Item By Account - Unofficial")
        AddEntry("AT", "Accounting Tools")
        AddEntry("BAC", "Bulk Accounts Change")
        AddEntry("PI", "Payment Import")
        AddEntry("AR", "Accounting Reports")
        AddEntry("BR", "Billing Reports")
        AddEntry("UBSN", "Unofficial Bill Summary by Number")
        AddEntry("UBSS", "Unofficial Bill Summary by Subscriber")
        AddEntry("FS", "Financial Summary")
        AddEntry("RAC", "Rejected Authorization Codes")
        AddEntry("PH", "Payment History")
        AddEntry("BESS", "Billed Equipment and Service Summary")
        AddEntry("BI", "Billed Inventory")
        AddEntry("BC", "Bill Certification")
        AddEntry("CBFL", "Certified Bills Flat List")
        AddEntry("UBFL", "Uncertified Bills Flat List")
        AddEntry("CMI", "Calls & Media Imports")
        AddEntry("ACC", "Active Calls")
        AddEntry("RCR", "Reprice Calls Requests")
        AddEntry("ARC", "Archived Calls")
        AddEntry("CRA", "Call Record Archive")
        AddEntry("RC", "Rejected Calls")
        AddEntry("VIM", "Vendor Invoices and Media")
        AddEntry("VI", "Vendor Invoices")
        AddEntry("CD", "Call Detail")
        AddEntry("CCH", "Call Charges")
        AddEntry("VMT", "Vendor Media Template")
        AddEntry("RIC", "Rejected Imported Calls")
        AddEntry("RCC", "Rejected Call Charges")
        AddEntry("AC", "Authorization Codes (accounting)")
        AddEntry("FAC", "Facilities")
        AddEntry("BLD", "Buildings")
        AddEntry("CON", "Connections")
        AddEntry("SITE", New Unique.CAIRS.Menus.Sites)
        AddEntry("CR", "ConnectivityReport")
        AddEntry("SWM", "Switch Main")
        AddEntry("SW", "Switches")
        AddEntry("FM", "FeatureManagement")
        AddEntry("STMU", "Set Type Management Utility")
        AddEntry("TA", "Traffic")
        AddEntry("MM", "Morale Minder")
        AddEntry("ICD", "Import Core Data")
        AddEntry("ECD", "Export Core Data")
        AddEntry("EF", "SwitchFeatureExport")
        AddEntry("EST", "SetExport")
        AddEntry("EWS", "ScriptExport")
        AddEntry("PTD", "PassthroughDevices")
        AddEntry("D", "Organization Main")
        AddEntry("ORG", "Organizations")
        AddEntry("DSN", "DSN Directory")
        AddEntry("PB", "PhoneBook")
        AddEntry("SA", "System Admin")
        AddEntry("SEC", "Security")
        AddEntry("UW", "Users")
        AddEntry("UC", "MenuKey-UserCertificate")
        AddEntry("PRO", "Profiles")
        AddEntry("LIU", "Logged in Users")
        AddEntry("AL", "Activity Log")
        AddEntry("ORM", "Open Record Management")
        AddEntry("EM", "Error Monitor")
        AddEntry("DSC", "Data Sync Center")
        AddEntry("SSP", "SwitchSyncProject")
        AddEntry("EWSD", "Switch Sync")
        AddEntry("411", "411 Interface")
        AddEntry("911", "911 Interface")
        AddEntry("OTS", "Orders/Troubles Sync")
        AddEntry("IM", "Import")
        AddEntry("IL", "Import Log")
        AddEntry("RRCI", "Review Raw Connectivity Import")
        AddEntry("RTCI", "Review Translated Connectivity Import")
        AddEntry("WFS", "Work Flow Setup")
        AddEntry("WF", "Work Flows")
        AddEntry("DWF", "Disabled Work Flows")
        AddEntry("WC", "Work Center")
        AddEntry("WFCF", "Work Flow Custom Fields")
        AddEntry("ET", "Email Template")
        AddEntry("SS", "System Settings")
        AddEntry("SET", "Settings")
        AddEntry("SLEV", "Site Levels")
        AddEntry("OL", "Organization Levels")
        AddEntry("ES", "Email Settings")
        AddEntry("ANS", "Auto Number Setup")
        AddEntry("FC", "Field Customization")
        AddEntry("SI", "Suggested Indexes")
        AddEntry("SWI", "Software Information")
        AddEntry("SSA", "Switch Script Assoc")
        AddEntry("TL", "TrainingLinks")
        AddEntry("SPS", "Subscriber Portal Settings")
        AddEntry("CONP", "Configuration Packages")
        AddEntry("SDP", "Set Device Package")
        AddEntry("CIRP", "Circuit Package")
        AddEntry("CPP", "Cell Phone Package")
        AddEntry("ACP", "Authorization Code Package")
        AddEntry("GTP", "General Task Package")
        AddEntry("SPGS", "Subscriber Portal General Settings")
        AddEntry("SPSEC", "Subscriber Portal Security")
        AddEntry("CRS", "Call Record Settigns")
        AddEntry("CPR", "Call Pricing Group")
        AddEntry("CT", "Call Types")
        AddEntry("DCG", "Dial Codes Group")
        AddEntry("RG", "Rate Group")
        AddEntry("ZG", "Zone Group")
        AddEntry("RT", "Rate Type")
        AddEntry("DTA", "Digits to Add")
        AddEntry("CRGS", "Call Record General Settings")
        AddEntry("IUD", "Import UCE Data")
        AddEntry("QT5", "QTel5000RateData")
        AddEntry("BS", "Billing Settings")
        AddEntry("BRS", "Billing Report Setup")
        AddEntry("ORS", "Official Report Setup")
        AddEntry("URS", "Unofficial Report Setup")
        AddEntry("CORS", "Combined Official Report Setup")
        AddEntry("CURS", "Combined Unofficial Report Setup")
        AddEntry("BIN", "Bill Setup")
        AddEntry("MBE", "Mailed Bill Elements")
        AddEntry("BGS", "Billing General Settings")
        AddEntry("CER", "Currency Exchange Rate")
        AddEntry("SER", "Service Management")
        AddEntry("SE", "Search Engine")
        AddEntry("GEL", "General Error Log")
        AddEntry("EEL", "Email Error Log")
        AddEntry("SMR", "Service Manager")
        AddEntry("ALCT", "Activity Log Conversion Task")
        AddEntry("NP", "Number Plan")
        AddEntry("DU", "Database Utilities")
        AddEntry("STL", "System Task List(Debug)")
        AddEntry("MF", "Menu forms")
        AddEntry("CRT", "Custom Report Templates")
        AddEntry("XE", "XMLitor") 'Internal Menu
        AddEntry("TU", "Test Utility") 'Internal Menu
        AddEntry("SF", "SystemFavorites") 'Internal Menu
        AddEntry("UF", "UserFavorites")
        ' "F" is registered only when SOLR search is enabled at the moment the tables are first
        ' built; changing the setting afterwards leaves the tables as they are.
        If Unique.Framework.SystemSetting.Category.SOLR.EnableSOLRSearch Then
            AddEntry("F", "SearchResult")
        End If
        AddEntry("NNX", "Switch Number Plan")
        AddEntry("PMJ", "Preventive Maintenance Jobs")
        AddEntry("OBP", "keyBillingPeriod")
        AddEntry("OBR", "keyBillingRun")
        AddEntry("FPR", "Funded Program")
        AddEntry("CC", "CustomerCodesKey")
        AddEntry("AVMI", "Advanced Vendor Media Import")
        AddEntry("VMI", "Vendor Media Import")
        AddEntry("ATTV", "AllTollTicketsWithViews")
        AddEntry("TCNT", "TCOGroupControlNumbers-Toll")
        AddEntry("FPIT", "Funded Program Import Template")
        AddEntry("TWO", "AltOrderTesting") 'Testing Menu 1
        AddEntry("SCW", "SQL Command Window") 'Testing Menu Window -1
        AddEntry("ATUF", "AltTroubleTesting") 'Testing Menu 2
        AddEntry("FY", "Fiscal Year")
        AddEntry("CDBRS", "Custom Dynamic Billing Report Setup")
        AddEntry("VIOA", "Vendor Invoices Official Accounting")
        AddEntry("VICS", "Vendor Invoice Charge Summary")
        AddEntry("BLK", "Bulk Change")
        ' Entries with debug-style names go through the same privilege check as any other; nothing
        ' in this list limits them to debug mode.
        AddEntry("SMDDEBUG", "System Metadata Detail")
        AddEntry("SMADEBUG", "System Metadata Actions")
        AddEntry("CGRC", "Custom Global Report Configuration")
        AddEntry("SAS", "SwitchAssociationSets")
        AddEntry("SCP", "SwitchConversionProjects")
        AddEntry("SLT", "SwitchConversionLookupTables")
        AddEntry("MDH", "Metadata History")
        AddEntry("MIFH", "Imported Metadata File History")
        AddEntry("HW", "HardwareKey")
        AddEntry("NECD", "CALTETIXDevice")
        AddEntry("NECS", "CALTETIXStation")
        AddEntry("NECPR", "CALTETIXProfile")
        AddEntry("NECE", "CALTETIXEmergencyGroup")
        AddEntry("NECPG", "CALTETIXPickupGroup")
        AddEntry("NECTA", "CALTETIXTelephonyArea")
        AddEntry("NECA", "CALTETIXAddress")
        AddEntry("NECZ", "CALTETIXZone")
        AddEntry("NECU", "CALTETIXUser")
        AddEntry("NECCF", "CALTETIXConfigFile")
        AddEntry("SSR", "SyncRequestKey")
        AddEntry("SSS", "SyncScheduleKey")
        AddEntry("SSH", "SyncHistoryKey")
        AddEntry("SDIR", "StandardDirectory")
        AddEntry("SSET", "StandardSetDevice")
        AddEntry("FNET", "NetworkDevices")
        AddEntry("NDEV", "NetworkDevice")
        AddEntry("UMM", New Unique.CAIRS.Menus.UM8700Mailbox)
        AddEntry("SSIP", New Unique.CAIRS.Menus.BulkImportProject)
        AddEntry("RIF", "Remedy Interface")
        AddEntry("RRH", New Unique.CAIRS.Menus.RecordReferenceHistory)
    End Sub
End Class
