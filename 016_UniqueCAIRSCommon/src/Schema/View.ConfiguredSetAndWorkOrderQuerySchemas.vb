' Defines private schema holder classes inside several partial View classes. Each holder creates
' one instance of every table or view schema that the view draws on and exposes it through a
' property or field. Two holders also pass a nested view schema to
' Utility.UpdateDbFieldsToReferenceCurrentTable once that instance exists.
' TerminalConnectionList's ConnectionDropdown holds the branching logic: it reads the site GUID
' from the model state and checks the user's site privileges. It then lists that site's connection
' groups and appends, marked as mislinked, any group the existing rows point to that the site
' query did not return. AccountDaysPastDue adds fixed names for extra columns.
Imports Unique.Utilities

#Region "View Definitions"
Namespace Schema
Partial Public Class View

    Partial Public Class ConfiguredSetsLocationMisc
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Table/View Definitions"
        Private Class QuerySchema

            Public Sub New()
                ' Property initializers on the declarations below run before this constructor
                ' body, so Connectivity and PrimaryNumberOnSet already hold instances here. Each
                ' is passed alone in a one-element array.
                Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {Connectivity})
                Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {PrimaryNumberOnSet})
            End Sub

            ''' <summary>
            ''' Adds in some class variables to make it easier to use this schema in Linq.
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property PrimaryNumberOnSet As New View.PrimaryNumberOnSet
            Public ReadOnly Property PortDetail As New PortDetail
            Public ReadOnly Property Connectivity As New View.Connectivity
            Public ReadOnly Property Building As New Building
            Public ReadOnly Property Assignment As New Assignment
            Public ReadOnly Property SetMain As New SetMain
            Public ReadOnly Property Site As New Site
            Public ReadOnly Property OrgData As New OrgData
            Public ReadOnly Property Switch As New Switch
            Public ReadOnly Property CrossPath As New CrossPath
            Public ReadOnly Property CrossConnect As New CrossConnect
            Public ReadOnly Property ConnectionGroup As New ConnectionGroup
            Public ReadOnly Property ConnectionPath As New ConnectionPath
            Public ReadOnly Property CrossTerminal As New CrossTerminal
            Public ReadOnly Property Terminal As New Terminal

            ''' <summary>
            ''' Has no initializer, so it stays Nothing until a caller sets it.
            ''' ERLBuildingTableAltName, by contrast, starts with a literal value.
            ''' </summary>
            Public ConnectivityTableAltName As String
            ''' <summary>
            ''' This is a public field rather than a read-only property, so callers can replace the
            ''' ERL instance as well as read it.
            ''' </summary>
            Public ERL As New BuildingEmergencyResponseLocation
            Public ERLBuildingTableAltName As String = "ERLBuilding"

        End Class
#End Region


    End Class


    Partial Public Class CellPhoneCustomerCode
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsDependentViews

#Region "Table/View Definitions"
        ''' <summary>
        ''' ReadOnly auto-properties can be assigned only in this constructor, so these schema
        ''' instances stay fixed for the life of the holder.
        ''' </summary>
        Private Class ViewSchema

            Public Sub New()
                Site = New Site
                CellPhone = New CellPhoneMain
                BilledAssignment = New BilledAssignment
                CustomerCodeBAAssoc = New CustomerCodeBilledAssignmentAssoc
                BillingCustomerCode = New BillingCustomerCode
                SubTCOResolved = New View.SubscribersTCOResolved
                OrgPath = New OrgData

                ' This call must come after SubTCOResolved is assigned above; placed earlier, it
                ' would receive Nothing. Only this nested view gets the field update.
                Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {SubTCOResolved})

            End Sub

            ''' <summary>
            ''' Gets a map of the subscriber table and tco fields
            ''' </summary>
            ''' <remarks></remarks>
            Public ReadOnly Property SubTCOResolved As View.SubscribersTCOResolved

            Public ReadOnly Property BillingCustomerCode As BillingCustomerCode

            Public ReadOnly Property BilledAssignment As BilledAssignment
            Public ReadOnly Property OrgPath As OrgData
            Public ReadOnly Property CustomerCodeBAAssoc As CustomerCodeBilledAssignmentAssoc
            Public ReadOnly Property CellPhone As CellPhoneMain
            Public ReadOnly Property Site As Site

        End Class
#End Region


    End Class

    ''' <summary>
    ''' This view should provide a unified method of getting data concerning cell phones.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CellPhoneMenuDetailedView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Unlike most holders in this file, these members are public fields, so code that uses the
        ''' holder can overwrite them after construction.
        ''' </summary>
        Private Class QuerySchema
            Public Sub New()
                schCellPhone = New CellPhoneMain
                schSite = New Site
                schCellType = New CellPhoneType
                schVen = New Vendor
                schServiceProvider = New ServiceProvider
                schOrg = New OrgData
                schSub = New SubscriberMain

            End Sub

            Public schCellPhone As CellPhoneMain
            Public schSite As Site
            Public schCellType As CellPhoneType
            Public schVen As Vendor
            Public schServiceProvider As ServiceProvider
            Public schOrg As OrgData
            Public schSub As SubscriberMain
        End Class

    End Class

    Partial Public Class ConfiguredSetDevice
        Implements IClsDatabaseView
        Implements IClsDataDefinition
        Implements IClsPrimaryRecord

        ''' <summary>
        ''' Built from the SchemaName types under Unique.DTO.Table rather than the Schema classes
        ''' that most other holders use.
        ''' </summary>
        Private Class ViewSchema

            Public Sub New()
                SetMain = New Unique.DTO.Table.SetMain.SchemaName
                SetButton = New Unique.DTO.Table.SetButton.SchemaName
                DirectoryLine = New Unique.DTO.Table.DirectoryLine.SchemaName
                DirectoryLineProperties = New Unique.DTO.Table.DirectoryLineProperties.SchemaName
                CallPickUpGroupMember = New Unique.DTO.Table.CallPickUpGroupMember.SchemaName

            End Sub


            Public ReadOnly Property SetMain As Unique.DTO.Table.SetMain.SchemaName
            Public ReadOnly Property SetButton As Unique.DTO.Table.SetButton.SchemaName
            Public ReadOnly Property DirectoryLine As Unique.DTO.Table.DirectoryLine.SchemaName
            Public ReadOnly Property DirectoryLineProperties As Unique.DTO.Table.DirectoryLineProperties.SchemaName
            Public ReadOnly Property CallPickUpGroupMember As Unique.DTO.Table.CallPickUpGroupMember.SchemaName
        End Class
    End Class

    Partial Public Class ConfiguredBaseSet
        Implements IClsDatabaseView
        Implements IClsDataDefinition


#Region "Table/View Definitions"
        Private Class QuerySchema

            Public Sub New()
                NumberPlanListing = New NumberPlanListing
                DirectoryLine = New DirectoryLine
                SetButton = New SetButton
                SetMain = New SetMain
                Site = New Site
                PortDetail = New PortDetail

                Assignment = New Assignment
                Building = New Building
                CrossConnect = New CrossConnect
                CrossJack = New CrossJack
                ' PrimaryNumberOnSet is a nested view; here it is only created, with no call to
                ' UpdateDbFieldsToReferenceCurrentTable.
                PrimaryNumberOnSet = New View.PrimaryNumberOnSet
            End Sub
            Public ReadOnly Property NumberPlanListing As NumberPlanListing
            Public ReadOnly Property DirectoryLine As DirectoryLine
            Public ReadOnly Property SetButton As SetButton
            Public ReadOnly Property SetMain As SetMain
            Public ReadOnly Property Site As Site
            Public ReadOnly Property PortDetail As PortDetail

            Public ReadOnly Property Assignment As Assignment
            Public ReadOnly Property Building As Building
            Public ReadOnly Property CrossConnect As CrossConnect
            Public ReadOnly Property CrossJack As CrossJack

            Public ReadOnly Property PrimaryNumberOnSet As View.PrimaryNumberOnSet
        End Class
#End Region
    End Class

    Partial Public Class SubscriberNotesView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Table/View Definitions"
        ''' <summary>
        ''' SubscriberNotes and SubscriberNoteCategory reuse the general Note and NoteCategory
        ''' schemas under subscriber-specific names. WorkOrderNoteList does the same for work
        ''' orders.
        ''' </summary>
        Private Class ViewSchema

            Public Sub New()
                SubscriberMain = New SubscriberMain
                SubscriberNotes = New Note
                SubscriberNoteCategory = New NoteCategory
                Site = New Site
            End Sub

            Public ReadOnly Property SubscriberMain As SubscriberMain
            Public ReadOnly Property SubscriberNotes As Note
            Public ReadOnly Property SubscriberNoteCategory As NoteCategory
            Public ReadOnly Property Site As Site

        End Class
#End Region


    End Class
    Partial Public Class RecordLockList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Table/View Definitions"

        ''' <summary>
        ''' Pairs the record-locking table with the user lookup so a lock list can show user details
        ''' next to each lock.
        ''' </summary>
        Private Class QuerySchema

            Public Sub New()
                RecordLocking = New RecordLocking
                User = New UserLookup
            End Sub
            Public ReadOnly Property RecordLocking As RecordLocking
            Public ReadOnly Property User As UserLookup

        End Class
#End Region


    End Class


    ''' <summary>
    ''' This view represents a list of connections suitable for connecting to a terminal and the
    '''  group of terminals that it is.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class TerminalConnectionList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Dropdown manager for connection groups. Its CustomDropdown result combines the site's
        ''' groups with any groups already referenced by the rows being edited.
        ''' </summary>
        Friend Class ConnectionDropdown
            Inherits DropdownManagerSchemaClass

            Public Sub New()
                ' Sets the inherited m_hasCustomDropdown flag, which marks this instance as
                ' supplying its own CustomDropdown.
                m_hasCustomDropdown = True
            End Sub

            ''' <summary>
            ''' Returns the table built by two FillTablePointer queries: first the connection groups
            ''' of one site, then one lookup per referenced group missing from that list. Groups
            ''' found only by the lookups are appended at the end.
            ''' </summary>
            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable

                Dim siteguid As Guid = Guid.Empty
                ' Guid.Empty is kept when the model state has no Site_GUID key. When the key
                ' exists, its value is cast straight to Guid.
                If (dropArgs.ModelState.HashTable).Contains("Site_GUID") Then
                    siteguid = CType((dropArgs.ModelState.HashTable)("Site_GUID"), Guid)
                End If

                ' Access rule: a system administrator always passes. Otherwise, a user limited by
                ' site passes only if the site is in SiteIDList, and a user not limited by site
                ' passes.
                Dim viewAccess As Boolean = UserPrivileges.IsSystemAdministrator
                If Not viewAccess Then
                    If UserPrivileges.IsLimitedBySite Then
                        If UserPrivileges.SiteIDList.ContainsKey(siteguid) Then
                            viewAccess = True
                        End If
                    Else
                        viewAccess = True
                    End If
                End If
                ' Without access, the site filter is switched to Guid.Empty, so the requested site
                ' is not used in the query.
                If Not viewAccess Then
                    siteguid = Guid.Empty
                End If

                Dim osch As New ConnectionGroupSiteView
                Dim argsa As New DBField.DropdownManagerClass.FillTableArgs
                ' Selects the group GUID, name and site text from ConnectionGroupSiteView. The
                ' names come from osch.Fn, so the rows appended later can address the same
                ' columns.
                argsa.SelectFromClause = _
                    "SELECT " _
                    & osch.Fn(ConnectionGroupSiteView.Fields.GUID) & "," _
                    & osch.Fn(ConnectionGroupSiteView.Fields.Connection_Name) & "," _
                    & osch.Fn(ConnectionGroupSiteView.Fields.Site) _
                    & View.FROM & osch.ViewName

                ' Search2 is held in argsa by reference, so a condition added to it later also
                ' applies to every later query made with argsa.
                Dim Search2 As New Search.Group(Search.SearchOperator.[AND])
                Search2.AddItemToSearch(New Search.Item(osch.Fn(ConnectionGroupSiteView.Fields.SiteGUID), "=", siteguid, DbType.Guid))
                argsa.SearchGroup = Search2

                argsa.OrderByClause = View.ORDERBY & osch.Fn(ConnectionGroupSiteView.Fields.Connection_Name)
                argsa.SourceTableName = osch.ViewName

                Dim connectionGroupsTable As DataTable = dropArgs.FillTablePointer(argsa)
                ' Removing the length limit on the Site column lets the long mislinked message be
                ' stored in rows appended below.
                connectionGroupsTable.Columns(osch.Fn(ConnectionGroupSiteView.Fields.Site)).MaxLength = -1

                ' The mislinked check runs only when the table behind the dropdown column already
                ' has rows.
                If ADOMod.IsDataTableWithRows(dropArgs.DataColumnForDropdown.Table) Then
                    Dim csch As New TerminalConnectionList
                    Dim iConnection As Integer
                    Dim strColumn = csch.Fn(TerminalConnectionList.Fields.ConnectionGUID)
                    With dropArgs.DataColumnForDropdown.Table
                        If .Columns.Contains(strColumn) Then
                            ' One search item is added to Search2 and then reused. The loop
                            ' changes only its ParameterValue, so each query asks for the site
                            ' filter AND one group GUID.
                            Dim cgSearchParam = New Search.Item(osch.Fn(ConnectionGroupSiteView.Fields.GUID), "=", Guid.Empty, DbType.Guid)
                            Search2.AddItemToSearch(cgSearchParam)
                            Dim templist As New List(Of Guid)
                            iConnection = .Columns(strColumn).Ordinal()
                            For Each dr As DataRow In .Rows
                                ' A row with DBNull in the connection column is skipped. A GUID
                                ' that appears on several rows is queried and, if not found, added
                                ' to templist only once.
                                If IsDBNull(dr(iConnection)) Then Continue For
                                Dim connguid = CType(dr(iConnection), Guid)
                                cgSearchParam.ParameterValue = connguid
                                Dim resultsTable As DataTable = dropArgs.FillTablePointer(argsa)
                                ' Example: the site's groups are A and B, and the rows hold A, C
                                ' and C. The query for A returns a row, both queries for C return
                                ' none, and C is recorded once.
                                If Not ADOMod.IsDataTableWithRows(resultsTable) AndAlso Not templist.Contains(connguid) Then
                                    templist.Add(connguid)
                                End If
                            Next

                            If templist.Count > 0 Then

                                ' This second query reads ConnectionGroup with no site condition,
                                ' so it can find the groups that the site query left out.
                                Dim tempCG As New ConnectionGroup
                                Dim sortedCG As New Search.Group(Search.SearchOperator.[AND])
                                Dim cgSearchParam2 = New Search.Item(tempCG.Fn(ConnectionGroup.Fields.GUID), "=", Guid.Empty, DbType.Guid)
                                sortedCG.AddItemToSearch(cgSearchParam2)

                                Dim argsCG As New DBField.DropdownManagerClass.FillTableArgs
                                argsCG.SelectFromClause =
                                    "SELECT " _
                                    & tempCG.Fn(ConnectionGroup.Fields.GUID) & "," _
                                    & tempCG.Fn(ConnectionGroup.Fields.Connection_Name) _
                                    & View.FROM & tempCG.TableName
                                argsCG.SearchGroup = sortedCG

                                argsCG.OrderByClause = View.ORDERBY & tempCG.Fn(ConnectionGroup.Fields.GUID)
                                argsCG.SourceTableName = tempCG.TableName

                                For Each connectionGuid In templist
                                    cgSearchParam2.ParameterValue = connectionGuid
                                    Dim ResultsCG As DataTable = dropArgs.FillTablePointer(argsCG)
                                    ' Takes the first row without checking, so every GUID in
                                    ' templist is expected to exist in ConnectionGroup.
                                    Dim drCG As DataRow = ResultsCG.Rows(0)
                                    Dim dr As DataRow = connectionGroupsTable.NewRow
                                    dr(osch.Fn(ConnectionGroupSiteView.Fields.GUID)) = drCG(tempCG.Fn(ConnectionGroup.Fields.GUID))
                                    dr(osch.Fn(ConnectionGroupSiteView.Fields.Connection_Name)) = drCG(tempCG.Fn(ConnectionGroup.Fields.Connection_Name))
                                    ' The Site column holds this marker text instead of a site
                                    ' name. Continuing the example, the final table lists A, B and
                                    ' then C with this text.
                                    dr(osch.Fn(ConnectionGroupSiteView.Fields.Site)) = "<Mislinked: This connection is not assigned to the same site as this building>"
                                    connectionGroupsTable.Rows.Add(dr)
                                Next
                                ' AcceptChanges marks the appended rows as Unchanged, so the
                                ' returned table does not report them as added rows.
                                connectionGroupsTable.AcceptChanges()

                            End If
                        End If
                    End With
                End If

                ' Also returned when nothing was appended; in that case it is exactly the site
                ' query's result.
                Return connectionGroupsTable
            End Function
        End Class

    End Class


    Partial Public Class WorkCenterView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Table/View Definitions"
        ''' <summary>
        ''' FieldCustomization is created together with the work center, work order association and
        ''' user lookup tables. All four are ReadOnly and assigned once here.
        ''' </summary>
        Private Class ViewSchema

            Public Sub New()
                WorkCenter = New WorkCenter
                WorkOrderWorkCenterAssoc = New WorkOrderWorkCenterAssoc
                UserLookup = New UserLookup

                FieldCustomization = New FieldCustomization
            End Sub

            Public ReadOnly Property WorkCenter As WorkCenter
            Public ReadOnly Property WorkOrderWorkCenterAssoc As WorkOrderWorkCenterAssoc
            Public ReadOnly Property UserLookup As UserLookup
            Public ReadOnly Property FieldCustomization As FieldCustomization
        End Class
#End Region


    End Class

    Partial Public Class WorkOrderCustomFieldView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Table/View Definitions"
        ''' <summary>
        ''' Pairs the work order main table with its custom field table; both are created once in
        ''' the constructor.
        ''' </summary>
        Private Class ViewSchema

            Public Sub New()
                WorkOrderMain = New WorkOrderMain

                WorkOrderField = New WorkOrderField
            End Sub

            Public ReadOnly Property WorkOrderMain As WorkOrderMain
            Public ReadOnly Property WorkOrderField As WorkOrderField
        End Class
#End Region


    End Class

    Partial Public Class WorkOrderNoteList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Table/View Definitions"
        ''' <summary>
        ''' Holds the work order, its notes, the note category and the site schemas for the work
        ''' order note list.
        ''' </summary>
        Private Class ViewSchema

            Public Sub New()
                WorkOrderMain = New WorkOrderMain
                WorkOrderNotes = New Note
                Site = New Site
                Category = New NoteCategory
            End Sub

            Public ReadOnly Property WorkOrderMain As WorkOrderMain
            Public ReadOnly Property WorkOrderNotes As Note
            Public ReadOnly Property Site As Site
            Public ReadOnly Property Category As NoteCategory
        End Class
#End Region

    End Class

    Partial Public Class WorkOrderStatic
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Table/View Definitions"

        ''' <summary>
        ''' These properties have public setters, so callers can swap the instances created in the
        ''' constructor.
        ''' </summary>
        Private Class QuerySchema
            Public Sub New()
                ' Assigns through the public setters rather than the backing fields. The result is
                ' the same, since the setters only store the value.
                schWorkOrder = New WorkOrderMain
                schWorkOrderActivity = New WorkOrderActivity
            End Sub

            Private _schWorkOrder As WorkOrderMain
            Private _schWorkOrderActivity As WorkOrderActivity

            Public Property schWorkOrder() As WorkOrderMain
                Get
                    Return _schWorkOrder
                End Get
                Set(ByVal value As WorkOrderMain)
                    _schWorkOrder = value
                End Set
            End Property
            Public Property schWorkOrderActivity() As WorkOrderActivity
                Get
                    Return _schWorkOrderActivity
                End Get
                Set(ByVal value As WorkOrderActivity)
                    _schWorkOrderActivity = value
                End Set
            End Property

        End Class
#End Region


    End Class
    Partial Public Class StandardDirectorySingleRecord
        Implements IClsDatabaseView
        Implements IClsDataDefinition


#Region "Table/View Definitions"


        ''' <summary>
        ''' Dropdown manager whose nested holder gathers the numbering plan listing and main tables
        ''' together with the standard directory, button and set device tables.
        ''' </summary>
        Private Class CustomListingDropdown
            Inherits Unique.Utilities.DBField.DropdownManagerClass

            Private Class QuerySchema
                Public Sub New()
                    Listing = New Unique.DTO.Table.NumberPlanListing.SchemaName
                    Main = New Unique.DTO.Table.NumberPlanMain.SchemaName
                    Directory = New Unique.DTO.Table.StandardDirectory.SchemaName

                    Button = New Unique.DTO.Table.StandardButton.SchemaName
                    SetDevice = New Unique.DTO.Table.StandardSetDevice.SchemaName
                End Sub
                Public ReadOnly Property Listing As Unique.DTO.Table.NumberPlanListing.SchemaName
                Public ReadOnly Property Main As Unique.DTO.Table.NumberPlanMain.SchemaName
                Public ReadOnly Property Directory As Unique.DTO.Table.StandardDirectory.SchemaName
                Public ReadOnly Property Button As Unique.DTO.Table.StandardButton.SchemaName
                Public ReadOnly Property SetDevice As Unique.DTO.Table.StandardSetDevice.SchemaName

            End Class

        End Class

        ''' <summary>
        ''' Dropdown manager whose nested holder links numbering plans to switches and to sites
        ''' through their association tables.
        ''' </summary>
        Private Class CustomNumberPlanDropdown
            Inherits Unique.Utilities.DBField.DropdownManagerClass

            Private Class QuerySchema
                Public Sub New()
                    Main = New Unique.DTO.Table.NumberPlanMain.SchemaName
                    AssocSwitch = New Unique.DTO.Table.NumberPlanSwitchAssociation.SchemaName
                    ' Switch is a Visual Basic keyword, so the name must stay in square brackets
                    ' where it is declared or assigned unqualified.
                    [Switch] = New Unique.DTO.Table.Switch.SchemaName
                    AssocSite = New Unique.DTO.Table.NumberPlanSiteAssociation.SchemaName
                    Site = New Unique.DTO.Table.Site.SchemaName
                End Sub

                Public ReadOnly Property Main As Unique.DTO.Table.NumberPlanMain.SchemaName
                Public ReadOnly Property AssocSwitch As Unique.DTO.Table.NumberPlanSwitchAssociation.SchemaName
                Public ReadOnly Property [Switch] As Unique.DTO.Table.Switch.SchemaName
                Public ReadOnly Property AssocSite As Unique.DTO.Table.NumberPlanSiteAssociation.SchemaName
                Public ReadOnly Property Site As Unique.DTO.Table.Site.SchemaName
            End Class
        End Class

#End Region


    End Class


    Partial Public Class AccountDaysPastDue
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Table/View Definitions"

        Private Partial Class ViewSchema

            Partial Public Class CustomFieldDefClass
                ''' <summary>
                ''' Each getter returns a fixed column name rather than one taken from a table
                ''' schema object, so a renamed column must be changed here by hand.
                ''' </summary>
                Public ReadOnly Property TotalAdjustmentCredit As String
                    Get
                        Return "Total_Adjustment_Credit"
                    End Get
                End Property
                Public ReadOnly Property TotalPayment As String
                    Get
                        Return "Total_Payment"
                    End Get
                End Property
                Public ReadOnly Property BillRowNumber As String
                    Get
                        Return "Bill_Row_Number"
                    End Get
                End Property
                Public ReadOnly Property DaysPastDue As String
                    Get
                        Return "Days_Past_Due"
                    End Get
                End Property
                Public ReadOnly Property PriorMonthsTotalCharges As String
                    Get
                        Return "Prior_Months_Total_Charges"
                    End Get
                End Property


            End Class
        End Class
#End Region


    End Class

End Class
End Namespace
#End Region
