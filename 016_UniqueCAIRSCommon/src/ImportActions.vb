' Keeps a shared, lazily built registry of import steps, each keyed by an action class name and
' holding a caption, three action keys, a direct SQL import flag and optional help markup. The
' first read of AllowedActions or ActionProperty runs BuildList, which calls Add once per step in
' display order. Add fills any missing caption or key from the class name, appends the name to the
' ordered list and stores a new ImportActions instance under that name in the hashtable. The two
' shared collections are filled together, so the list gives the order in which steps are offered
' and the hashtable gives each step's settings.
Imports System
Imports System.Collections
Imports Unique.Utilities
Imports System.Xml.Linq

Public Class ImportActions
    Implements ImportActions.Filter.IImportFilter

    ''' <summary>What an import screen asks of an import step before it offers a direct SQL import.</summary>
    Public Class Filter
        ''' <summary>
        ''' ImportActions implements this on itself, so code that only needs the flag can take any
        ''' registered entry as an IImportFilter.
        ''' </summary>
        Public Interface IImportFilter
            ReadOnly Property EnableDirectSQLImport As Boolean
        End Interface
    End Class


    ''' <summary>
    ''' Action class names in the order BuildList registers them; an empty list is the signal that
    ''' the registry has not been built yet.
    ''' </summary>
    Private Shared m_lst As New ArrayList
    ''' <summary>
    ''' Add passes values that are already resolved, so every key and caption stored here is final;
    ''' the help text is Nothing when a step has none.
    ''' </summary>
    Sub New(ByVal Caption As String, ByVal InsertBeginActionKey As String, ByVal SaveActionKey As String, ByVal DeleteActionKey As String, _
            ByVal EnableDirectSQLImport As Boolean, ByVal hlpTxt As String)
        m_Caption = Caption
        m_InsertBegin = InsertBeginActionKey
        m_Save = SaveActionKey
        m_Delete = DeleteActionKey
        m_EnableDirectSQLImport = EnableDirectSQLImport
        m_HelpText = hlpTxt
    End Sub

    ''' <summary>
    ''' Returns the shared list itself rather than a copy, building the registry on first access.
    ''' </summary>
    Public Shared ReadOnly Property AllowedActions() As ArrayList
        Get
            If m_lst.Count = 0 Then
                BuildList()
            End If
            Return m_lst
        End Get
    End Property

    ''' <summary>
    ''' The order of the Add calls is the order AllowedActions returns, and each name must be
    ''' distinct because the hashtable rejects a repeated key. Steps that pass no
    ''' EnableDirectSQLImport still get True from Add's default, as the last four entries do; only
    ''' TerminalConnection.RangeImport turns it off.
    ''' </summary>
    Private Shared Sub BuildList()

        Add("Users", EnableDirectSQLImport:=True)

        Add("Site", "Root Sites", EnableDirectSQLImport:=True)

        Add("OperatorDSN", EnableDirectSQLImport:=True)
        Add("OperatorCountry", EnableDirectSQLImport:=True)
        Add("OperatorState", EnableDirectSQLImport:=True)
        Add("OperatorRegion", EnableDirectSQLImport:=True)

        Add("PhoneBookSection", EnableDirectSQLImport:=True)
        Add("PhoneBookListing", EnableDirectSQLImport:=True)

        Add("NumberPlan", EnableDirectSQLImport:=True)
        ' Only the save key is overridden here: Add gives NumberPlanSiteAssoc.INSERT.BEGIN and
        ' NumberPlanSiteAssoc.DELETE, while saving goes through NumberPlan.UpdateSiteAssoc.
        Add("NumberPlanSiteAssoc", CaptionParam:="Number Plan Site Association", SaveActionKeyParam:="NumberPlan.UpdateSiteAssoc", EnableDirectSQLImport:=True)
        Add("NumberPlanListing", EnableDirectSQLImport:=True)
        Add("NumberPlanRangeOverview", CaptionParam:="Number Plan Listing Range", _
            InsertBeginActionKeyParam:="NumberPlanRangeOverview.INSERT.BEGIN", SaveActionKeyParam:="NumberPlanListing.INSERT", DeleteActionKeyParam:="NumberPlanListing.DELETE", EnableDirectSQLImport:=True)


        ' The XML literal is turned into markup text by Add and handed on as HelpText.
        Add("Organization", EnableDirectSQLImport:=True, HelpText:= _
            <p>
                <ul><li>Use Tree View button to verify that the tree is properly structured</li>
                    <li>Make sure that for root organizations ParentID is empty (ie, NULL)</li>
                    <li>
									The OrgData table that stores the orgination information uses an internal self-joining tree structure. 
									<a href="http://www.ibase.ru/devinfo/DBMSTrees/sqltrees.html">Read this example</a>
                    </li>
                </ul>
            </p> _
                 )

        Add("Subscribers", EnableDirectSQLImport:=True)
        Add("BillingAccount", EnableDirectSQLImport:=True)
        Add("BillingAccountSiteAssoc", CaptionParam:="Billing Account Site Association", SaveActionKeyParam:="BillingAccount.UpdateSiteAssoc", EnableDirectSQLImport:=True)
        Add("BillingAccountOrgAssoc", CaptionParam:="Billing Account Organization Association", EnableDirectSQLImport:=True)
        Add("BillingAccountSubscriberAssoc", CaptionParam:="Billing Account Subscriber Association", EnableDirectSQLImport:=True, HelpText:=
        <p><H3>Note</H3>
            <ul><li>Map First Name to Subscriber Name</li></ul>
        </p>)


        Add("CellPhone", EnableDirectSQLImport:=True)

        Add("AuthorizationCodes", EnableDirectSQLImport:=True)

        Add("Vendor", EnableDirectSQLImport:=True)
        Add("EquipmentServiceType", "Equipment Type", EnableDirectSQLImport:=True)
        Add("EquipmentServiceMain", "Equipment", EnableDirectSQLImport:=True)
        Add("EquipmentServiceItem", "Equipment Item", EnableDirectSQLImport:=True)
        Add("AccountStatusManagement", "Account Status", EnableDirectSQLImport:=True)
        Add("BillingAccountFunding", "Payments", EnableDirectSQLImport:=True)

        Add("BuildingType", EnableDirectSQLImport:=True)
        Add("Building", EnableDirectSQLImport:=True)
        Add("TerminalType", EnableDirectSQLImport:=True)
        Add("Terminal", EnableDirectSQLImport:=True)
        Add("TerminalFrame", EnableDirectSQLImport:=True)
        Add("TerminalBlock", EnableDirectSQLImport:=True)

        Add("ConnectionType", EnableDirectSQLImport:=True)
        Add("ConnectionGroup", EnableDirectSQLImport:=True)

        Add("ConnectionPath", CaptionParam:="Connection Path Range", _
            InsertBeginActionKeyParam:="ConnectionPath.INSERT.BEGIN.Import", SaveActionKeyParam:="ConnectionPath.INSERT.Import", EnableDirectSQLImport:=True)

        ' All three action keys are given, so none of the name-derived defaults apply; the False
        ' flag is what IImportFilter reports for this step.
        Add("TerminalConnection.RangeImport", CaptionParam:="Terminal Connection Path Range", _
            InsertBeginActionKeyParam:="TerminalConnection.INSERT.BEGIN.Import", SaveActionKeyParam:="TerminalConnection.INSERT.Import", DeleteActionKeyParam:="TerminalConnection.DELETE", _
            EnableDirectSQLImport:=False)

        Add("CircuitType", EnableDirectSQLImport:=True)

        Add("Circuit", EnableDirectSQLImport:=True)
        Add("CircuitAlternateName", EnableDirectSQLImport:=True)
        Add("Segment", EnableDirectSQLImport:=True)

        Add("PortDetail", CaptionParam:="Port", EnableDirectSQLImport:=True)


        ' Only the delete key is left to default, giving SetManagement.DELETE; SharedPortImportKey
        ' below names that same delete key explicitly and shares this entry's insert-begin key.
        Add("SetManagement", InsertBeginActionKeyParam:="SetManagement.INSERT.BEGIN.Import", _
            SaveActionKeyParam:="SetManagement.INSERT.Import", EnableDirectSQLImport:=True)

        Add("SharedPortImportKey", CaptionParam:="Set Management - Shared Port", _
            InsertBeginActionKeyParam:="SetManagement.INSERT.BEGIN.Import", _
             SaveActionKeyParam:="SetManagement.INSERT.Import.SharedPort", _
             DeleteActionKeyParam:="SetManagement.DELETE", _
             EnableDirectSQLImport:=True, HelpText:=
                <p><H3>Note</H3>
                    <ul>
                        <li>Shared Port import allows the creation of two different Set Management records for the same port. Also called as half tap, party lines.</li>
                        <li>Lookup tie-breaker fields will need to be mapped to the User Misc fields 15-20. These will be used in the Cross Connect import step.</li>
                    </ul>
                </p>)

        Add("AS5300Phone", CaptionParam:="AS5300 Phone", _
            InsertBeginActionKeyParam:="AS5300Phone.INSERT.BEGIN.Import", _
             SaveActionKeyParam:="AS5300Phone.INSERT.Import", EnableDirectSQLImport:=True, HelpText:=
        <p><H3>Note : </H3>
            <ul>
                <li>Make sure that Domain value in the source data matches with the domain value in the Switch. Error checking is not available during import</li>
                <li>Make sure that User Directory Number matches with the number in the Switch. Error checking is not available during import</li>
            </ul>
        </p>
        )


        Add("EquipmentServiceAssignedItem", CaptionParam:="Assigned Equipment", EnableDirectSQLImport:=True)
        Add("BillingAccountAdjustment", EnableDirectSQLImport:=True)
        Add("BilledAssignmentAccount", EnableDirectSQLImport:=True)

        Add("PathUsage", EnableDirectSQLImport:=True)

        ' The second positional argument is the caption, so this step shows as Cross Connect while
        ' its delete key defaults to Connectivity.FlatImport.DELETE.
        Add("Connectivity.FlatImport", "Cross Connect", InsertBeginActionKeyParam:="Connectivity.INSERT.BEGIN.Import", _
            SaveActionKeyParam:="Connectivity.INSERT.Import", EnableDirectSQLImport:=True, HelpText:= _
            <p><H3>Prerequisites</H3>
                <ul>
                    <li>Site</li>
                    <li>Building</li>
                    <li>Terminal</li>
                    <li>Connection Path Range</li>
                    <li>Terminal Connection Path Range</li>
                    <li>Assignment (Set/Circuit/Segment)</li>
                </ul>
            </p>)


        Add("LandRadio", CaptionParam:="Land Radio", EnableDirectSQLImport:=True)


        Add("WorkOrderMain", "Work Order/Trouble Ticket", InsertBeginActionKeyParam:="WorkOrderMain.INSERT.BEGIN.Import", SaveActionKeyParam:="WorkOrderMain.INSERT.Import", _
            EnableDirectSQLImport:=True, HelpText:=
            <P>This is an non-undoable operation. Be sure to backup the DB before importing</P>)

        Add("WorkOrder.ImportComponentKey", CaptionParam:="Work Order/Trouble Ticket Component", _
            InsertBeginActionKeyParam:="WorkOrder.INSERT.BEGIN.ImportComponent", SaveActionKeyParam:="WorkOrder.INSERT.ImportComponent", _
            EnableDirectSQLImport:=True)


        ' These entries pass no flag and, apart from the last one, no keys, so each gets direct
        ' SQL import enabled and name-built keys, e.g. ConnectivityMain.INSERT.BEGIN,
        ' ConnectivityMain.INSERT and ConnectivityMain.DELETE.
        Add("ConnectivityMain", "Connectivity Main (old)")
        Add("ConnectivityImportRawDetail", "Connectivity Import Raw Detail (old)")
        Add("TerminalConnection", "Terminal Connection (advanced. Use Terminal Connection Path Range for basic)")
        Add("TerminalConnectionPath", "Terminal Connection Path (advanced. Use Terminal Connection Path Range for basic)", _
            InsertBeginActionKeyParam:="TerminalConnectionPath.INSERT.BEGIN", _
            SaveActionKeyParam:="TerminalConnectionPath.UPDATE")

    End Sub


    ''' <summary>
    ''' Maps each action class name to its ImportActions entry; Hashtable.Add throws on a duplicate
    ''' name, so a name can be registered only once.
    ''' </summary>
    Private Shared m_hst As New Hashtable
    Private Shared Sub Add(ByVal ActionClassName As String, _
                           Optional ByVal CaptionParam As String = Nothing, _
                           Optional ByVal InsertBeginActionKeyParam As String = Nothing, _
                           Optional ByVal SaveActionKeyParam As String = Nothing, _
                           Optional ByVal DeleteActionKeyParam As String = Nothing, _
                           Optional ByVal EnableDirectSQLImport As Boolean = True, _
                           Optional ByVal debugMode As Boolean = False, _
                           Optional ByVal HelpText As XElement = Nothing)

        ' A debug entry is dropped entirely unless a debugger is attached, so it then appears in
        ' neither collection.
        If debugMode = True AndAlso Not System.Diagnostics.Debugger.IsAttached Then Exit Sub


        ' An explicit caption wins; otherwise the caption comes from StringManip applied to the
        ' class name.
        If CaptionParam Is Nothing Then CaptionParam = StringManip.FormatVariableNameForDisplay(ActionClassName)
        ' Reached with debugMode set only when the entry survived the check above, that is, under
        ' an attached debugger.
        If debugMode = True Then CaptionParam &= " (debug)"

        ' Missing keys follow one pattern on the class name: Add("Users") yields
        ' Users.INSERT.BEGIN, Users.INSERT and Users.DELETE. A key passed in is used as is, even
        ' when it names a different class.
        If InsertBeginActionKeyParam Is Nothing Then InsertBeginActionKeyParam = ActionClassName & ".INSERT.BEGIN"
        If SaveActionKeyParam Is Nothing Then SaveActionKeyParam = ActionClassName & ".INSERT"
        If DeleteActionKeyParam Is Nothing Then DeleteActionKeyParam = ActionClassName & ".DELETE"


        ' Appending here keeps m_lst in the same order as the Add calls.
        m_lst.Add(ActionClassName)

        ' XElement.ToString serialises the element with its child markup, so the stored help is
        ' HTML-like text; steps without help keep Nothing.
        Dim sHelpText As String = Nothing
        If HelpText IsNot Nothing Then
            sHelpText = HelpText.ToString
        End If
        Dim a As New ImportActions(CaptionParam, InsertBeginActionKeyParam, SaveActionKeyParam, DeleteActionKeyParam, EnableDirectSQLImport, sHelpText)
        m_hst.Add(ActionClassName, a)
    End Sub

    ''' <summary>
    ''' Builds the registry if needed, then looks the name up; the Hashtable indexer yields Nothing
    ''' for an unregistered name, so callers get Nothing instead of an exception.
    ''' </summary>
    Public Shared ReadOnly Property ActionProperty(ByVal ActionClassName As String) As ImportActions
        Get
            If m_hst Is Nothing OrElse m_hst.Count = 0 Then BuildList()

            Return m_hst(ActionClassName)
        End Get
    End Property

    Private m_Caption As String
    Public ReadOnly Property Caption() As String
        Get
            Return m_Caption
        End Get
    End Property

    ''' <summary>
    ''' Keys for starting an insert, saving each record and deleting; each holds either the value
    ''' given to Add or the class-name default.
    ''' </summary>
    Private m_InsertBegin, m_Save, m_Delete As String
    Public ReadOnly Property InsertBeginActionKey() As String
        Get
            Return m_InsertBegin
        End Get
    End Property
    Public ReadOnly Property SaveActionKey() As String
        Get
            Return m_Save
        End Get
    End Property
    Public ReadOnly Property DeleteActionKey() As String
        Get
            Return m_Delete
        End Get
    End Property

    ''' <summary>
    ''' Backs the IImportFilter property; True unless Add was told otherwise.
    ''' </summary>
    Private m_EnableDirectSQLImport As Boolean
    Public ReadOnly Property EnableDirectSQLImport() As Boolean Implements ImportActions.Filter.IImportFilter.EnableDirectSQLImport
        Get
            Return m_EnableDirectSQLImport
        End Get
    End Property

    ''' <summary>
    ''' Markup text produced from the XElement passed to Add, or Nothing.
    ''' </summary>
    Private m_HelpText As String
    Public ReadOnly Property HelpText() As String
        Get
            Return m_HelpText
        End Get
    End Property

End Class
