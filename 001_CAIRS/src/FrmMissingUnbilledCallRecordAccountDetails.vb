' Edits the call account tied to one extension and lists the call records, sets and cell phones
' that share that number. UpdateExtensionDetailInfo must store the extension, site, year-month and
' imported-only flag before loading, because every grid filter and the call account request read
' those fields. Loading with an empty record guid goes through cntCallAccounts: its
' BeforeLoadCallAccounts handler asks for the extension as the primary listing, and its
' AfterLoadCallAccounts handler takes the billed assignment guid from the result and loads that
' record. LoadDetails_AfterLoad then fills the three grids asynchronously, each through its own
' grid tree controller whose events show or hide its search panel. Saving writes only call account
' changes and then runs the CES call record update.
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Actions

Public Class FrmMissingUnbilledCallRecordAccountDetails
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Billed assignment guid taken from the first loaded call account entry; Guid.Empty means none
    ''' was found, and the details control then gets a load exception instead of a record.
    ''' </summary>
    Private m_billedAssnGuid As Guid


    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.ConfiguredItemByAccount, Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        amcDetails = amcBilledAssn

        Me.FormLayoutVersion = 3
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

    End Sub

    ''' <summary>
    ''' Filter values set by UpdateExtensionDetailInfo and read by every grid load and the call
    ''' account request; until then they hold Nothing, Guid.Empty and False.
    ''' </summary>
    Private m_Extension As String
    Private m_SiteGUID As Guid
    Private m_YearMonth As String
    Private m_ImportedCallsOnly As Boolean

    ''' <summary>
    ''' Only stores the values and loads nothing, so call it before LoadDetails; no value is checked
    ''' here.
    ''' </summary>
    Friend Sub UpdateExtensionDetailInfo(ByVal p_extension As String, ByVal p_siteGUID As Guid, ByVal p_yearMonth As String, ByVal p_ImportedCallsOnly As Boolean)

        m_Extension = p_extension
        m_SiteGUID = p_siteGUID
        m_YearMonth = p_yearMonth
        m_ImportedCallsOnly = p_ImportedCallsOnly

    End Sub

    ''' <summary>
    ''' An empty guid loads the call accounts, whose AfterLoadCallAccounts handler then requests the
    ''' billed assignment record; a real guid goes straight to the base load.
    ''' </summary>
    Public Overloads Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal parentSearchGuid As System.Guid) As Boolean
        'Here we don't need to load any details, the setting list manager will load the data
        If detailRecordGuid = Guid.Empty Then
            Return Me.cntCallAccounts.LoadData(detailRecordGuid)
        Else
            'First module load.
            Return MyBase.LoadDetails(detailRecordGuid, parentSearchGuid)
        End If

    End Function

    ''' <summary>
    ''' Turns off the wait state on the account history grid, then starts all three grid loads,
    ''' which finish later through their AfterDataLoaded or LoadDataFailed handlers.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        Me.cntCallAccounts.grdCallNumberAccountHistory.TurnOffWait()

        LoadCalls()
        LoadSets()
        LoadCellPhones()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)

    End Function

    '------------------------------------------------------------------------------------------------------------------------
    'Calls
    '------------------------------------------------------------------------------------------------------------------------

    Private WithEvents m_treeCalls As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Example: extension "1234", an empty site guid, month "2023-05" and imported-only set gives
    ''' Extension = '1234' AND SiteGUID IS NULL AND Year_Month = '2023-05' AND the import file guid
    ''' IS NOT NULL.
    ''' </summary>
    Private Sub LoadCalls()

        Dim callRecord As New Unique.CAIRS.Common.Schema.View.CallRecordList

        Dim cairsExtension As String = callRecord.Fn(Schema.View.CallRecordList.Fields.Extension, False)
        Dim siteGuidFn As String = callRecord.Fn(Schema.View.CallRecordList.Fields.SiteGUID, False)
        Dim YearMonthFn As String = callRecord.Fn(Schema.View.CallRecordList.Fields.Year_Month, False)

        Dim ImportFileGuid As String = callRecord.Fn(Schema.View.CallRecordList.Fields.VendorMediaImportPrjFileGUID, False)


        Dim set1 As New CAIRS.ControlUtilities.Generic.UniqueActionSet("ActiveCalls.LIST.MissingUnbilledCallRecordAccountsDetails", Nothing, Nothing, Nothing, Nothing, "Related Calls")

        ' Disposes the controller from any earlier load before a new one is bound to the same
        ' grid.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_treeCalls)
        Me.m_treeCalls = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdCalls.UltraGrid, set1)

        'Group (for search parameters)
        Dim searchGrp As New Group(SearchOperator.And)

        searchGrp.AddItemToSearch(New Item(cairsExtension, "=", m_Extension, DbType.String, "", SimpleSqlFunctionType.None))

        ' An empty site guid is searched as a NULL site, not compared for equality with the empty
        ' guid.
        If m_SiteGUID = Guid.Empty Then
            searchGrp.AddItemToSearch(New Item(siteGuidFn, " IS ", DBNull.Value, DbType.Guid, "", SimpleSqlFunctionType.None))
        Else
            searchGrp.AddItemToSearch(New Item(siteGuidFn, "=", m_SiteGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
        End If

        searchGrp.AddItemToSearch(New Item(YearMonthFn, "=", m_YearMonth, DbType.String, "", SimpleSqlFunctionType.None))

        ' When set, only call records that carry an import file guid are kept.
        If m_ImportedCallsOnly Then
            searchGrp.AddItemToSearch(New Item(ImportFileGuid, " IS NOT ", DBNull.Value, DbType.Guid, "", SimpleSqlFunctionType.None))
        End If

        Dim lstParams As New List(Of Unique.Utilities.UniqueModelStateItem)
        ' The search group travels to the controller under the "SearchController_SearchGroup" key.
        lstParams.Add(New Utilities.UniqueModelStateItem("SearchController_SearchGroup", searchGrp, DbType.Object, False))

        m_treeCalls.LoadDataAsync(lstParams)

    End Sub

    Private Sub m_treeCalls_AfterDataLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeCalls.AfterDataLoaded

        Me.srchCalls.ShowSearchOptions = True

        Me.srchCalls.InitControl(m_treeCalls, False)

        Dim bnd As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim fieldName As String
        ' Shows the call time column in the short time pattern ("t").
        fieldName = Unique.CAIRS.Common.Schema.View.CallRecordList.Fields.Call_Time.ToString()
        bnd = Me.grdCalls.UltraGrid.DisplayLayout.Bands(0)
        bnd.Columns(fieldName).Format = "t"

    End Sub

    ''' <summary>
    ''' A failed load hides the search options so the panel cannot act on a grid without data.
    ''' </summary>
    Private Sub m_treeCalls_LoadDataFailed(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.ErrorEventArgs) Handles m_treeCalls.LoadDataFailed

        Me.srchCalls.ShowSearchOptions = False

    End Sub


    '------------------------------------------------------------------------------------------------------------------------
    'Sets
    '------------------------------------------------------------------------------------------------------------------------
    Private WithEvents m_treeSets As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' True while a sets load is pending; both sets load handlers clear it.
    ''' </summary>
    Private m_loadingSets As Boolean

    Public Sub LoadSets()

        ' Ignores a second request while the first is still loading, so only one controller runs
        ' at a time.
        If m_loadingSets Then
            Return
        End If
        m_loadingSets = True

        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_treeSets)
        'Our frameword will call FRE_ShowForm again when this object is disposed because it has focus.
        'We are setting this to nothing only to stop calling FRE_ShowForm (again)
        m_treeSets = Nothing

        Dim set_list As New Unique.CAIRS.Common.Actions.SetManagement()
        Me.m_treeSets = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdSets.UltraGrid, _
                                                            New CAIRS.ControlUtilities.Generic.UniqueActionSet(set_list.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing))

        Dim setView As New Schema.View.SetManagementList
        Dim setged As New Group(SearchOperator.And)
        ' Sets match when their Number equals the extension.
        setged.AddItemToSearch(New Item(setView.Fn(Schema.View.SetManagementList.Fields.Number, False), _
                                                "=", _
                                                m_Extension, _
                                                DbType.String, _
                                                "", _
                                                SimpleSqlFunctionType.None))

        Dim lstParams As New List(Of Unique.Utilities.UniqueModelStateItem)
        lstParams.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", setged))

        Me.m_treeSets.LoadDataAsync(lstParams)

    End Sub


    Private Sub m_treeSets_AfterDataLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeSets.AfterDataLoaded

        Me.srchSets.ShowSearchOptions = True

        Me.srchSets.InitControl(m_treeSets, False)

        m_loadingSets = False
    End Sub

    Private Sub m_treeSets_LoadDataFailed(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.ErrorEventArgs) Handles m_treeSets.LoadDataFailed

        Me.srchSets.ShowSearchOptions = False

        m_loadingSets = False

    End Sub

    ''' <summary>
    ''' Opens the set for the double-clicked row through the set list's edit helper.
    ''' </summary>
    Private Sub m_treeSets_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeSets.DoubleClickRow
        'Getting the set number from grid to pass it to show form in details mode
        Dim recordHelper As New FrmSetManagementList.EditRecordHelper(e.RowManager.RelatedGridRow)
        recordHelper.ShowSetRecordFromSettings(Nothing)
    End Sub
    '------------------------------------------------------------------------------------------------------------------------
    'Cell Phones
    '------------------------------------------------------------------------------------------------------------------------

    Private WithEvents m_treeCellPhones As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Rebuilds the cell phone controller each time and filters on the telephone number equal to
    ''' the extension.
    ''' </summary>
    Private Sub LoadCellPhones()

        'Clean up the tree 
        Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.m_treeCellPhones)
        'Our frameword will call FRE_ShowForm again when this object is disposed because it has focus.
        'We are setting this to nothing only to stop calling FRE_ShowForm (again)
        Me.m_treeCellPhones = Nothing


        Dim listObj As New Unique.CAIRS.Common.Actions.CellPhone

        Me.m_treeCellPhones = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdCellPhones.UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(listObj.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing))

        Dim gr As New Group(SearchOperator.And)

        gr.AddItemToSearch(New Item(listObj.DisplayList.FnTelephoneNumber(False), _
                                            "=", _
                                            m_Extension, _
                                            DbType.String, _
                                            "", _
                                            SimpleSqlFunctionType.None))


        Dim lstParams As New List(Of Unique.Utilities.UniqueModelStateItem)
        lstParams.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", gr))

        Me.m_treeCellPhones.LoadDataAsync(lstParams)

    End Sub

    Private Sub m_treeCellPhones_AfterDataLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeCellPhones.AfterDataLoaded

        Me.srchCellPhones.ShowSearchOptions = True

        Me.srchCellPhones.InitControl(m_treeCellPhones, False)
    End Sub

    Private Sub m_treeCellPhones_LoadDataFailed(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.ErrorEventArgs) Handles m_treeCellPhones.LoadDataFailed

        Me.srchCellPhones.ShowSearchOptions = False

    End Sub

    Private Sub m_treeCellPhones_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeCellPhones.DoubleClickRow

        ' Reads the row's "GUID" column and opens the cell phone form on that record.
        Dim rowGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.RowManager("GUID"))

        With New FrmCellPhoneMain(Nothing, 0, Nothing)
            .ShowForm(rowGuid)
        End With

    End Sub
    ''' <summary>
    ''' Turns the loaded call accounts into the billed assignment to show; it is reset to empty
    ''' first so a stale guid from an earlier load is never reused.
    ''' </summary>
    Private Sub cntCallAccounts_AfterLoadCallAccounts(ByVal sender As Object, ByVal e As CAIRS.AfterLoadCallAccountsEventArgs) Handles cntCallAccounts.AfterLoadCallAccounts

        m_billedAssnGuid = Guid.Empty

        ' Only the first entry in enumeration order is used, after which the loop exits.
        For Each Kvp As KeyValuePair(Of String, Common.Helpers.DTOBasic.Billing.CalledNumberDirectoryInfo) In e.NumbersLoaded
            'We only care about the first one (the primary)
            m_billedAssnGuid = Kvp.Value.BilledAssignmentGuid
            Exit For
        Next

        ' No entries or an empty guid leaves nothing to load, so the failure is recorded on the
        ' billed assignment control.
        If m_billedAssnGuid = Guid.Empty Then
            Me.amcBilledAssn.LoadException = New Unique.Utilities.UniqueException("Billed assignment reference failed to load.")
        Else
            Me.LoadDetails(m_billedAssnGuid)
        End If

    End Sub

    ''' <summary>
    ''' Requests exactly one number, the extension, marked as primary listing, to match the filter
    ''' used for calls, sets and cell phones.
    ''' </summary>
    Private Sub cntCallAccounts_BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As CAIRS.BeforeLoadCallAccountsEventArgs) Handles cntCallAccounts.BeforeLoadCallAccounts

        'We are only putting a filter on the Extension of the Call and not the Directory Name since that is where our search parameters determined a match.

        e.LstNumbersToLoad.Add(New Common.Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo With {
            .DirectoryNumber = m_Extension, _
            .IsPrimaryListing = True _
            })

    End Sub

    ''' <summary>
    ''' Returning False stops the base save from writing the billed assignment record.
    ''' </summary>
    Protected Overrides Function SaveDetails_NeedToSave() As Boolean
        'There is no need to save a billed assignment record from here.
        Return False
    End Function

    ''' <summary>
    ''' Saves call accounts only when they changed; on success the CES update runs, on failure False
    ''' is returned and the base after-save step is skipped.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If cntCallAccounts.HasChanges Then
            If Me.cntCallAccounts.SaveData() Then
                'Now update those call records using the call account information
                UpdateCallRecordByUsingCES()
            Else
                'There was an error saving the Call Account information
                Return False
            End If

        End If

        Return MyBase.SaveDetails_AfterSave
    End Function

    Private Sub UpdateCallRecordByUsingCES()
        ' The model state key names the action that updates call records from the call account
        ' data.
        Dim myMod As New Utilities.ModelState("ActiveCalls.UPDATE.UpdateDirectory.CallRecordsByCES")
        Try
            WinController.TransferControl(myMod)
        Catch ex As Exception
            ' Any error from the transfer is rethrown with this message and the original as inner
            ' exception, so the save fails with context.
            Throw New Exception("Failed to Update Call Record by using CES: ", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Changes are judged from the call account control alone, matching SaveDetails_NeedToSave,
    ''' which never saves the billed assignment.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            'There is no need to save a billed assignment record from here.
            Return cntCallAccounts.HasChanges
        End Get
    End Property
End Class
