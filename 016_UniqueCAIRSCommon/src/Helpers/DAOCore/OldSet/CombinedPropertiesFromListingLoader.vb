' Gathers descriptive strings for a directory number by walking from its listing rows to directory
' lines, then set buttons, then the set record, and from that set to organization, site and
' building lookups. LoadByNumber clears the cached values and, for each listing, tries a
' restricted pass over its directory lines before a pass over all of them. It stops at the first
' line whose button returns a row. Each step writes straight into shared private fields that the
' read-only properties expose, so those properties hold the result of the most recent LoadByNumber
' call. The nine loaders are built from one argument object and disposed together in DoDispose.
Option Strict On
Imports Unique.Utilities.BaseClass
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DAOCore.NumberPlan
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Helpers.SetDevice
Imports Unique.CAIRS.Common.Helpers
Imports Unique.Utilities

Namespace Helpers.DAOCore.OldSet

    Public Class CombinedPropertiesFromListingLoader
        Inherits DisposableBase

        ''' <summary>
        ''' Every loader is built from the same argument object passed to the constructor, and each
        ''' is released in DoDispose.
        ''' </summary>
        Private WithEvents m_cmdListing As ListingByNumberLoader
        Private WithEvents m_cmdDirLine As DirectoryLineByListingGuidHelper
        Private WithEvents m_cmdButton As SetButtonLoader
        Private WithEvents m_cmdSetMain As SetMainLoader
        Private WithEvents m_cmdOrgPath As Organization.PathLoader
        Private WithEvents m_cmdAssn As CrossConnect.AssignmentSetLoader
        Private WithEvents m_cmdConnectMain As CrossConnect.ConnectivityMainByAssignmentLoader
        Private WithEvents m_cmdSite As Site.SiteNameFieldLoader
        Private WithEvents m_cmdBuilding As Building.BuildingLoader
        ''' <summary>
        ''' Result fields are filled piecemeal by the drill-down helpers and reset to empty strings
        ''' by ClearProperties at the start of every LoadByNumber.
        ''' </summary>
        Private m_JobDescription As String
        Private m_OfficeSymbol As String
        Private m_OrgName As String
        Private m_OrgPath As String
        Private m_Personnel As String
        Private m_DirectoryBuildingName As String
        Private m_buildingName As String
        Private m_SiteName As String

        Public Sub New(ByVal e As CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            m_cmdListing = New ListingByNumberLoader(e)
            m_cmdDirLine = New DirectoryLineByListingGuidHelper(e)
            m_cmdButton = New SetButtonLoader(e)
            m_cmdSetMain = New SetMainLoader(e)
            m_cmdOrgPath = New Organization.PathLoader(e)
            m_cmdAssn = New CrossConnect.AssignmentSetLoader(e)
            m_cmdConnectMain = New CrossConnect.ConnectivityMainByAssignmentLoader(e)
            m_cmdSite = New Site.SiteNameFieldLoader(e)
            m_cmdBuilding = New Building.BuildingLoader(e)
        End Sub

        Public Sub LoadByNumber(ByVal directoryNumber As String)
            ' Clearing first means that a number with no usable data, or a path that stops
            ' partway, leaves empty strings instead of values from an earlier number.
            ClearProperties()
            Dim dt = m_cmdListing.LoadTable(directoryNumber)
            Dim tbl As New Helpers.Table.NumberPlan.Listing(m_cmdListing.Sch, dt)
            For Each dr As DataRow In dt.Rows
                tbl.CurrentRow = dr
                'first attempt primary directory lines only.
                If GetLinePropertiesDrillDown(tbl.Values.GUID, True) Then
                    Exit For
                ElseIf GetLinePropertiesDrillDown(tbl.Values.GUID, False) Then
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Returns True as soon as one qualifying line's set button resolves to a button row, and
        ''' that success also stops the listing loop in LoadByNumber.
        ''' </summary>
        Private Function GetLinePropertiesDrillDown(ByVal listingGuid As Guid, ByVal getPrimaryOnly As Boolean) As Boolean

            Dim dt = m_cmdDirLine.LoadTable(listingGuid)
            Dim tbl As New Helpers.SetDevice.DirectoryLine(m_cmdDirLine.Sch, dt)
            For Each dr As DataRow In dt.Rows
                tbl.CurrentRow = dr
                ' In the restricted pass, a line with a non-empty PrimaryDirectoryLineListingGUID
                ' is skipped, so only lines with an empty reference are used.
                If getPrimaryOnly AndAlso tbl.Values.PrimaryDirectoryLineListingGUID <> Guid.Empty Then
                    Continue For
                End If
                ' These three fields are written before the button check. If no line succeeds, the
                ' values from the last line examined remain in the properties.
                m_JobDescription = tbl.Values.JobDescription
                m_OfficeSymbol = tbl.Values.OfficeSymbol
                m_Personnel = tbl.Values.Personnel
                If GetButtonPropertiesDrillDown(tbl.Values.SetButtonGUID) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Private Function GetButtonPropertiesDrillDown(ByVal buttonGuid As Guid) As Boolean

            Dim dt = m_cmdButton.LoadTable(buttonGuid)
            Dim tbl As New Helpers.SetDevice.SetButton(m_cmdButton.Sch, dt)
            ' The loop returns on its first row, so only the first button row is used, and False
            ' means the button table had no rows.
            For Each dr As DataRow In dt.Rows
                tbl.CurrentRow = dr
                ' The org, site and connectivity lookups all key off this one set row. An empty
                ' org or site GUID makes that lookup return early and leaves its field empty.
                Dim setInfo = GetSetMainForButton(tbl.Values.SetGUID)
                GetOrgInfo(setInfo.OrganizationGUID)
                GetSiteInfo(setInfo.SiteGUID)
                GetConnectivityInfo(setInfo.GUID)
                Return True
            Next
            Return False
        End Function

        Private Sub GetConnectivityInfo(ByVal setMainGuid As Guid)
            ' Only the first connectivity row, and the first building row for it, supply both
            ' building names. Any further rows are ignored.
            Dim assignGuid = m_cmdAssn.LoadAssignmentGuid(setMainGuid)
            Dim dt = m_cmdConnectMain.LoadTable(assignGuid)
            For Each dr As DataRow In dt.Rows
                Dim buildingGuid = Utilities.GuidHelper.ObjectToGuid(dr.Item(m_cmdConnectMain.Sch.FN(Schema.CrossConnect.Fields.BuildingGUID)))
                Dim bldgTbl = m_cmdBuilding.LoadTable(buildingGuid)
                For Each bldgRow As DataRow In bldgTbl.Rows
                    m_DirectoryBuildingName = Utilities.StringManip.ObjectToCStr(bldgRow.Item(m_cmdBuilding.Sch.FN(Schema.Building.Fields.Directory_Building_Name)))
                    m_buildingName = Utilities.StringManip.ObjectToCStr(bldgRow.Item(m_cmdBuilding.Sch.FN(Schema.Building.Fields.Building_Name)))
                    Exit For
                Next
                Exit For
            Next
        End Sub

        Private Function GetSetMainForButton(ByVal setMainGuid As Guid) As Helpers.SetDevice.SetMain.FieldValueClass
            Dim dt = m_cmdSetMain.LoadTable(setMainGuid)
            Dim tbl As New Helpers.SetDevice.SetMain(m_cmdSetMain.Sch, dt)
            ' Values then reflects the first row of the set table, and that is the row whose
            ' organization, site and GUID the caller uses.
            tbl.SetCurrentRowToFirstRow(True)
            Return tbl.Values
        End Function

        Private Sub GetOrgInfo(ByVal orgGuid As Guid)
            'exit if no org guid
            If orgGuid = Guid.Empty Then Exit Sub

            Dim dt = m_cmdOrgPath.LoadTable(orgGuid)
            For Each dr As DataRow In dt.Rows
                m_OrgName = dr.Item(m_cmdOrgPath.Sch.FN(OrgData.Fields.Organization_Name)).ToString
                m_OrgPath = dr.Item(m_cmdOrgPath.Sch.FN(OrgData.Fields.Organization_Path)).ToString
                'just get the first record... we want the org at the path.
                Exit For
            Next
        End Sub

        Private Sub GetSiteInfo(ByVal siteGuid As Guid)
            ' An empty site GUID skips the lookup, so SiteName stays the empty string set by
            ' ClearProperties.
            If siteGuid = Guid.Empty Then Exit Sub
            m_SiteName = m_cmdSite.LoadSiteName(siteGuid)
        End Sub

        Public ReadOnly Property JobDescription() As String
            Get
                Return m_JobDescription
            End Get
        End Property

        Public ReadOnly Property OfficeSymbol() As String
            Get
                Return m_OfficeSymbol
            End Get
        End Property

        Public ReadOnly Property OrgName() As String
            Get
                Return m_OrgName
            End Get
        End Property

        Public ReadOnly Property OrgPath() As String
            Get
                Return m_OrgPath
            End Get
        End Property

        Public ReadOnly Property Personnel() As String
            Get
                Return m_Personnel
            End Get
        End Property

        Public ReadOnly Property DirectoryBuildingName() As String
            Get
                Return m_DirectoryBuildingName
            End Get
        End Property

        Public ReadOnly Property BuildingName() As String
            Get
                Return m_buildingName
            End Get
        End Property

        Public ReadOnly Property SiteName() As String
            Get
                Return m_SiteName
            End Get
        End Property

        ''' <summary>
        ''' Resets all eight result fields, so the property getters return empty strings rather than
        ''' Nothing after a load that finds nothing.
        ''' </summary>
        Private Sub ClearProperties()
            m_JobDescription = String.Empty
            m_OfficeSymbol = String.Empty
            m_OrgName = String.Empty
            m_OrgPath = String.Empty
            m_Personnel = String.Empty
            m_buildingName = String.Empty
            m_DirectoryBuildingName = String.Empty
            m_SiteName = String.Empty
        End Sub

        ''' <summary>
        ''' Disposes each of the nine loaders created in the constructor and drops its reference.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            ObjectHelper.DisposeExistingObject(m_cmdListing)
            m_cmdListing = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdDirLine)
            m_cmdDirLine = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdSetMain)
            m_cmdSetMain = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdAssn)
            m_cmdAssn = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdConnectMain)
            m_cmdConnectMain = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdOrgPath)
            m_cmdOrgPath = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdButton)
            m_cmdButton = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdSite)
            m_cmdSite = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdBuilding)
            m_cmdBuilding = Nothing
        End Sub

    End Class

End Namespace
