' Provides a user control for choosing a directory or call number and editing, in a grid, the
' customer-code accounting rows linked to that number's billed assignment. A full load clears the
' state and raises BeforeLoadCallAccounts so the host can supply the numbers. It merges them into
' a by-name dictionary, which feeds the dropdown, and then selects an entry. Changing the dropdown
' text fetches that number's rows through WinController.TransferControlAsync and binds them with a
' new grid tree controller. Each number keeps its own DataSet, so edits to several numbers can be
' pending at once; SaveData validates them and sends them in one batch. m_dictByName,
' m_activeNumber and m_treeData are shared by every path, and ResetData must run before a full
' rebuild.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Infragistics.Win.UltraWinDataSource
Imports CAIRS.ControlUtilities.WinGridUtility
Imports Unique.CoreBase.Binding.General
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.DTO
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Storage.SimpleSetting
Imports Unique.Utilities
Imports Unique.Utilities.ClientServer
Imports Unique.CoreBase.DateRange
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing

''' <summary>
''' Implements IStandardDataForm so the host can drive it through LoadData, HasChanges and SaveData.
''' </summary>
Public Class BilledAssignmentCustomerCodeManagementControl
    Implements IStandardDataForm

    ''' <summary>
    ''' Reads the saved historical-data setting before any load, so the first request already uses
    ''' it. The number selector starts disabled and is only enabled once a number's data arrives
    ''' without an exception.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeSearchOptions()

        grpCallSelectNumber.Enabled = False
    End Sub

    ''' <summary>
    ''' Filled by handlers of ProvideRelatedAccountingData when a grid row is added. A Nothing or
    ''' empty GUID leaves the matching field of the new row untouched.
    ''' </summary>
    Public Class RelatedAccountingData
        Public SiteGuid As Guid?
        Public OrgGuid As Guid?
    End Class

#Region " Enumeration "
    ''' <summary>
    ''' Builds a two-column DataTable and binds it to the number combo. Both value and display come
    ''' from the number column, so the combo's Value and Text are the same string.
    ''' </summary>
    Private Class NumberDropdownManager

        Private Const mc_Number As String = "Number"
        Private Const mc_IsIncluded As String = "Included"

        Public Shared Sub Initialize(cboNumber As Infragistics.Win.UltraWinGrid.UltraCombo, dictLoaded As Dictionary(Of String, NumberData))

            ' Included numbers come first, because a descending Boolean sort puts True first, and
            ' each group is ordered by directory number. For example, included "200" and "100"
            ' with disconnected "050" appear as 100, 200, 050.
            Dim lstLoaded = (From value In dictLoaded.Values Order By value.IsIncluded Descending, value.Info.DirectoryNumber)

            Dim dt As New DataTable()

            dt.Columns.Add(mc_Number, GetType(String))
            dt.Columns.Add(mc_IsIncluded, GetType(Boolean))

            For Each item As NumberData In lstLoaded
                dt.Rows.Add(item.Info.DirectoryNumber, item.IsIncluded)
            Next
            dt.AcceptChanges()

            cboNumber.ValueMember = mc_Number
            cboNumber.DisplayMember = mc_Number
            ' LoadCurrentNumberAsync reads Value while SelectAccountAfterLoad writes Text, and
            ' this works only because both map to the same column.
            cboNumber.DataSource = dt
        End Sub

    End Class

    Public Delegate Sub BeforeLoadCallAccountsEventHandler(ByVal sender As Object, ByVal e As BeforeLoadCallAccountsEventArgs)
    Public Delegate Sub AfterLoadCallAccountsEventHandler(ByVal sender As Object, ByVal e As AfterLoadCallAccountsEventArgs)
#End Region

#Region " Events "
    Public Event BeforeLoadCallAccounts As BeforeLoadCallAccountsEventHandler
    Public Event AfterLoadCallAccounts As AfterLoadCallAccountsEventHandler

#End Region

#Region " Public Calls "

    ''' <summary>
    ''' Full reload that discards every cached NumberData, along with any unsaved DataSet edits,
    ''' before rebuilding the list. LoadData, a successful SaveData and the historical toggle all
    ''' call it.
    ''' </summary>
    Friend Sub LoadDataAsync()
        ResetData()
        LoadDataAsync_DoLoad()
    End Sub

#End Region

#Region " Private Methods "
    ''' <summary>
    ''' Replacing the dictionaries drops every loaded DataSet. Forgetting the active number lets
    ''' SelectAccountAfterLoad fall back to the first entry.
    ''' </summary>
    Private Sub ResetData()
        m_dictByName = New Dictionary(Of String, NumberData)
        m_dictByBilledAssnGuid = New Dictionary(Of Guid, NumberData)
        ObjectHelper.DestroyObject(m_treeData)
        m_activeNumber = Nothing
    End Sub

    ''' <summary>
    ''' Builds the number list without waiting; only the per-number row fetch started from
    ''' SelectAccountAfterLoad runs asynchronously. DirectoryNumberUpdated calls this without
    ''' ResetData, so existing entries may still be present.
    ''' </summary>
    Private Sub LoadDataAsync_DoLoad()

        Dim eventBefore As New BeforeLoadCallAccountsEventArgs
        RaiseEvent BeforeLoadCallAccounts(Me, eventBefore)

        ' Host handlers fill eventBefore. The returned dictionary is keyed by number or name, and
        ' each value carries an optional billed-assignment GUID.
        Dim dictDirectoryNumbers = eventBefore.FillNumberDictionary()

        For Each curData In dictDirectoryNumbers
            Dim data = curData.Value
            ' Entries without a billed-assignment GUID are keyed by their trimmed-non-blank key.
            ' Blank or whitespace keys are dropped, and for duplicates the first one wins.
            If data.BilledAssignmentGuid = Guid.Empty Then
                '' Internal ... item number .. by name
                If Not String.IsNullOrEmpty(curData.Key) AndAlso Not String.IsNullOrEmpty(curData.Key.Trim) Then
                    If Not m_dictByName.ContainsKey(curData.Key) Then
                        m_dictByName.Add(curData.Key,
                                         New NumberData With {
                                           .Info = curData.Value
                                         })
                    End If
                End If
            Else
                '' External ... item number .. by bill.assn.guid
                Dim numberData As NumberData = Nothing
                ' An entry whose GUID is already known keeps its existing NumberData, with any
                ' loaded DataSet and edits. Only its directory number is refreshed, so a renamed
                ' number keeps its data.
                If Not m_dictByBilledAssnGuid.TryGetValue(data.BilledAssignmentGuid, numberData) Then
                    numberData = New NumberData With {
                      .Info = curData.Value
                    }
                    '' By GUID
                    m_dictByBilledAssnGuid.Add(data.BilledAssignmentGuid, numberData)
                End If
                numberData.Info.DirectoryNumber = data.DirectoryNumber
            End If
        Next

        '' Add external number items ... by their number.  (Name can change)
        If m_dictByBilledAssnGuid.Any Then
            ' When any GUID-keyed entry exists, the by-name dictionary is rebuilt only from GUID
            ' entries keyed by their current number. The name-only entries gathered above are not
            ' kept in that case.
            m_dictByName = New Dictionary(Of String, NumberData)(m_dictByBilledAssnGuid.Count)
            For Each curKeyValuePair In m_dictByBilledAssnGuid
                ' Uses the indexer, so if two GUID entries share a directory number, the later one
                ' enumerated replaces the earlier under that key.
                m_dictByName(curKeyValuePair.Value.Info.DirectoryNumber) = curKeyValuePair.Value
            Next
        End If

        For Each curKeyValuePair In m_dictByName
            ' Numbers missing from LstNumbersToLoad are marked not included. They sort last in the
            ' dropdown and are shown as disconnected by DisplayText.
            curKeyValuePair.Value.IsIncluded = eventBefore.LstNumbersToLoad.NumberExists(curKeyValuePair.Key)
        Next
        NumberDropdownManager.Initialize(cboItemSelected, m_dictByName)

        SelectAccountAfterLoad()
    End Sub

    ''' <summary>
    ''' Chooses the number to show after a load. It defaults to the first entry enumerated from
    ''' m_dictByName, which need not be the first row of the sorted dropdown.
    ''' </summary>
    Private Sub SelectAccountAfterLoad()
        Dim dataToSelect As NumberData = Nothing
        '' First try to set the active account as the one to select.
        For Each curKeyValuePair In m_dictByName
            If dataToSelect Is Nothing Then
                dataToSelect = curKeyValuePair.Value
                ' With no active number, which is always the case after ResetData, the first entry
                ' is taken at once.
                If m_activeNumber Is Nothing Then
                    Exit For
                End If
            End If

            If curKeyValuePair.Value Is m_activeNumber Then
                '' If the active number is a disconnected number and it has changes.  Let it stay active so
                '' the user can see the related rows as they "finish" with this number.  (Helps confirm they are
                '' Updating the correct rows.)
                If curKeyValuePair.Value.IsIncluded OrElse curKeyValuePair.Value.HasChanges Then
                    dataToSelect = m_activeNumber
                    Exit For
                End If
            End If
        Next
        If dataToSelect IsNot Nothing Then
            ' Setting Text to the value it already has does not raise TextChanged, so the load is
            ' started directly in that case.
            If String.Equals(cboItemSelected.Text, dataToSelect.Info.DirectoryNumber) AndAlso m_activeNumber Is Nothing Then
                '' Already active and selected, just need to populate the grid now.
                Call LoadCurrentNumberAsync()
            Else
                ' Changing Text raises TextChanged, which runs LoadCurrentNumberAsync for this
                ' number.
                cboItemSelected.Text = dataToSelect.Info.DirectoryNumber
            End If
        Else
            ' The "no numbers" message is shown only when the dictionary is empty; otherwise
            ' dataToSelect is always set.
            If Not m_dictByName.Any Then
                grdAccounting.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("There are no numbers loaded.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False to block a switch when the requested number is the active one, which avoids a
    ''' reload or prompt, or when it is blank. It also blocks when the check m_treeData(True)
    ''' returns True, the same check SaveData treats as a reason not to save. With no active number
    ''' or no tree, any switch is allowed.
    ''' </summary>
    Private Function CanSelectDifferentNumber(newNumber As String) As Boolean
        If m_activeNumber Is Nothing Then
            Return True
        End If
        If m_treeData Is Nothing Then
            Return True
        End If
        If String.Equals(m_activeNumber.Info.DirectoryNumber, newNumber) Then
            '' It is the same.  Don't do anything.  Especially do not prompt if it has changes.
            Return False
        End If
        If String.IsNullOrEmpty(newNumber) Then
            '' Don't allow them to clear the number without going thru the whole stupid prompt.
            Return False
        End If
        If m_treeData(True) Then
            Return False
        End If
        Return True
    End Function

    Private Sub cboItemSelected_TextChanged(sender As Object, e As EventArgs) Handles cboItemSelected.TextChanged
        Call Me.LoadCurrentNumberAsync()
    End Sub


    ''' <summary>
    ''' Loads the number currently in the combo. The current tree and active number are torn down
    ''' first, so nothing stays bound while the new data arrives. Numbers already loaded are rebound
    ''' straight from their cached ModelState without a round trip, which keeps their unsaved edits.
    ''' </summary>
    Private Sub LoadCurrentNumberAsync()
        Dim numberToSelect As String = StringManip.ObjectToString(cboItemSelected.Value)
        If Not CanSelectDifferentNumber(numberToSelect) Then
            Exit Sub
        End If

        '' Reset before load
        ObjectHelper.DestroyObject(m_treeData)
        m_activeNumber = Nothing

        Dim numberToActivate As NumberData = Nothing
        If String.IsNullOrEmpty(numberToSelect) Then
            grdAccounting.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Please select a number or name.")
        Else
            ' Only numbers present in m_dictByName can be loaded; any other combo text produces
            ' the "not found" message.
            If m_dictByName.TryGetValue(numberToSelect, numberToActivate) Then
                If numberToActivate.IsLoaded Then
                    '' Just needed the active row set.  Data already loaded.
                    CustomerCodeRelatedNumberLoaded(Me, numberToActivate.ModelData)
                Else
                    '' Need to load the data from the database ...
                    grdAccounting.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Loading data ... ")
                    Dim ms As ModelState
                    ' A number with a billed-assignment GUID is requested by GUID. A call-number
                    ' item without one is requested by number. Any other item without a GUID
                    ' cannot be loaded.
                    If numberToActivate.Info.BilledAssignmentGuid <> Guid.Empty Then
                        ms = New ModelState("CustomerCodeRelatedNumber.LIST.ByBilledAssignmentGUID")
                        ms.HashTable("GUID") = numberToActivate.Info.BilledAssignmentGuid
                    Else
                        If numberToActivate.Info.ItemType = Unique.DTO.Table.BilledAssignment.ItemType.CallNumber Then
                            ms = New ModelState("CustomerCodeRelatedNumber.LIST.ByNumber")
                            Dim dict As New Dictionary(Of String, CalledNumberDirectoryInfo)
                            dict.Add(numberToActivate.Info.DirectoryNumber, numberToActivate.Info)
                            ' This single-entry dictionary is echoed back in the response, and
                            ' CustomerCodeRelatedNumberLoaded checks it before the GUID to work
                            ' out which number the rows belong to.
                            ms.HashTable("BilledAssignment_ListOfCallNumbers") = dict
                        Else
                            grdAccounting.LoadException = New ApplicationException("Reference data not found.  Unable to load data.")
                            Exit Sub
                        End If
                    End If
                    ' Unless historical data is requested, only rows whose billing end date is
                    ' null, or not earlier than today's date, are returned. A row that ended
                    ' yesterday is filtered out, while one ending today or open-ended is kept.
                    If Not Me.SearchOptionShowHistorical Then
                        '' Add a search to filter out historical data
                        Dim sgMain As New Unique.Utilities.Search.Group
                        '' If not (var1) OR (var2)
                        Dim sg2 = sgMain.AddGroupToSearch(New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[Or]))

                        '' var1 ... EndDate is Null
                        sg2.AddItemToSearch(Unique.Utilities.Search.Item.NewIsNullSearch(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date.ToString(), True))
                        '' var2 ... EndDate is present and >= today date
                        sg2.AddItemToSearch(New Unique.Utilities.Search.Item(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date.ToString(), ">=", Date.Now.Date, DbType.Date, ""))

                        ms.HashTable("SearchController_SearchGroup") = sgMain
                    End If
                    ' The selector stays disabled until the callback succeeds, so the user cannot
                    ' switch numbers mid-request. If the response carries an exception, it remains
                    ' disabled.
                    grpCallSelectNumber.Enabled = False
                    WinController.TransferControlAsync(ms, AddressOf CustomerCodeRelatedNumberLoaded)
                End If
            Else
                grdAccounting.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("The number selected was not found.")
            End If
        End If
    End Sub

#End Region

#Region " Dictionaries "

    ''' <summary>
    ''' Keyed by directory number, or by name for items without a GUID. This drives the dropdown,
    ''' the change check and the save loop.
    ''' </summary>
    Private m_dictByName As Dictionary(Of String, NumberData)
    ''' <summary>
    ''' Used during a load to merge entries by billed-assignment GUID, so an entry keeps its data
    ''' when its number changes.
    ''' </summary>
    Private m_dictByBilledAssnGuid As Dictionary(Of Guid, NumberData)

    ''' <summary>
    ''' Per-number cache. DataSet holds the loaded rows and their edits, and it survives switching
    ''' to another number until a full reload.
    ''' </summary>
    Private Class NumberData
        Public Property Info As CalledNumberDirectoryInfo
        Public IsIncluded As Boolean
        ''' <summary>
        ''' Appends a disconnected marker to numbers not in the host's list of numbers to load.
        ''' </summary>
        Public ReadOnly Property DisplayText As String
            Get
                If IsIncluded Then
                    Return Info.DirectoryNumber
                Else
                    Return Info.DirectoryNumber & " - (Disconnected)"
                End If
            End Get
        End Property

        ''' <summary>
        ''' A number counts as loaded once a response DataSet has been stored on it, whether or not
        ''' it is currently active.
        ''' </summary>
        Public ReadOnly Property IsLoaded As Boolean
            Get
                Return DataSet IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property HasChanges As Boolean
            Get
                If DataSet Is Nothing Then
                    Return False
                End If
                Return DataSet.HasChanges
            End Get
        End Property

        ''' <summary>
        ''' The response ModelState, replayed into CustomerCodeRelatedNumberLoaded when the user
        ''' returns to this number.
        ''' </summary>
        Public ModelData As ModelState
        Public DataSet As DataSet
#Region " Validate "
        ''' <summary>
        ''' Converts the DataSet to DTOs sorted by start date and splits them by charge type. Each
        ''' list is then checked for overlapping ranges in the order Charge, Adjustment,
        ''' SideAgreement. The first overlap found shows a message and returns False, so later lists
        ''' are not checked.
        ''' </summary>
        Public Function Validate() As Boolean

            '' Validate ...  NO overlapping dates.
            Dim lstCustCodes As List(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic) = Unique.CoreBase.DTO.Transfer.From.DataSet(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)(Me.DataSet)
            Dim lstSorted = (From x In lstCustCodes Order By DirectCast(x, IDateRange).StartDate)

            '' We'll need to order things and find gaps between the accounting entries.
            '' Right now there is none.  But we'll want to get a warning if any other entities are added.
            '' (You can't tell just looking at the date range when the quantities apply.)
            Dim lstSort_Charge As List(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)
            Dim lstSort_Adjust As List(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)
            Dim lstSort_SideAgree As List(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)

            ' Rows marked All_Charges are placed in every list, so they conflict with any specific
            ' type. An All_Charges range spanning several months and an Adjustment inside it both
            ' land in the adjustment list and overlap.
            lstSort_Charge = AddSpecificChargeTypeRecs(lstSorted, Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Charge)
            lstSort_Adjust = AddSpecificChargeTypeRecs(lstSorted, Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Adjustment)
            lstSort_SideAgree = AddSpecificChargeTypeRecs(lstSorted, Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.SideAgreement)

            If lstSort_Charge.Count > 0 AndAlso Not Validate_ByChargeType(lstSort_Charge) Then
                Return False
            End If
            If lstSort_Adjust.Count > 0 AndAlso Not Validate_ByChargeType(lstSort_Adjust) Then
                Return False
            End If
            If lstSort_SideAgree.Count > 0 AndAlso Not Validate_ByChargeType(lstSort_SideAgree) Then
                Return False
            End If
            Return True
        End Function
        Private Function AddSpecificChargeTypeRecs(
          lstCheck As IOrderedEnumerable(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic),
          chargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType) As List(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)
            Dim lstRet As New List(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)
            For Each dtoData As Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic In lstCheck
                If dtoData.ChargeType = chargeType Or dtoData.ChargeType = Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges Then
                    lstRet.Add(dtoData)
                End If
            Next
            Return lstRet
        End Function
        ''' <summary>
        ''' Only neighbours in start-date order are compared. Each row is tested against the one
        ''' before it with RangeManager.RangeOverlaps, and the first hit is reported with both
        ''' ranges in the message.
        ''' </summary>
        Private Function Validate_ByChargeType(lstCheck As List(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)) As Boolean

            Dim dtoPrevData As Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic = Nothing
            Dim rm As New RangeManager(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)
            For Each dtoData As Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic In lstCheck
                If dtoPrevData IsNot Nothing AndAlso rm.RangeOverlaps(dtoData, dtoPrevData) Then
                    Dim msg As String = String.Format("The date range, {0} overlaps with the date range, {1} in Customer Accounting.",
                              BuildRangeString(dtoData),
                              BuildRangeString(dtoPrevData))
                    Call DisplayMessage.ShowMessage(msg, MsgBoxStyle.Exclamation, Nothing)
                    Return False
                End If
                dtoPrevData = dtoData
            Next
            Return True
        End Function
        Private Function BuildRangeString(dtoData As Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic) As String
            Return BuildRangeString(dtoData.BillingStartDate, dtoData.BillingEndDate)
        End Function
        ''' <summary>
        ''' Dates use the current culture's short date format. A missing end produces text like
        ''' "&lt;start&gt; to (no end date)".
        ''' </summary>
        Private Function BuildRangeString(startDate As Date?, endDate As Date?) As String
            Dim strRet As String = String.Empty
            If startDate.HasValue Then
                strRet &= startDate.Value.ToString("d")
            Else
                strRet &= "(no start date)"
            End If
            strRet &= " to "
            If endDate.HasValue Then
                strRet &= endDate.Value.ToString("d")
            Else
                strRet &= "(no end date)"
            End If
            Return strRet
        End Function
#End Region


    End Class
#End Region

#Region " Active Call Items "
    ''' <summary>
    ''' The number whose rows are bound to the grid. It is Nothing while a load is pending or after
    ''' a reset; new-row defaults and cell activation read it.
    ''' </summary>
    Private m_activeNumber As NumberData
#End Region

#Region " Tree Controller "
    ''' <summary>
    ''' WithEvents, so the handlers below attach to each new controller. It is recreated on every
    ''' load and destroyed on reset, on a switch or on a load error.
    ''' </summary>
    Private WithEvents m_treeData As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
#End Region

#Region " Assoc Data "

    ''' <summary>
    ''' Completion callback for both the asynchronous fetch and the cached rebind. The IsDisposed
    ''' check covers a response that arrives after the control has closed. Any exception, including
    ''' those thrown here, destroys the tree and is shown on the grid.
    ''' </summary>
    Private Sub CustomerCodeRelatedNumberLoaded(ByVal sender As Object, ByVal p_modelState As ModelState)
        If Me.IsDisposed Then
            Exit Sub
        End If
        Try

            grdAccounting.LoadException = p_modelState.Exception
            If p_modelState.Exception IsNot Nothing Then
                Exit Sub
            End If
            Me.grpCallSelectNumber.Enabled = True
            '' Bind the data grid control to the dataset.
            Dim numberData As NumberData = Nothing

            ' A by-number response is matched through the echoed dictionary, and its Info replaces
            ' the cached one. If the number is no longer in m_dictByName, for example after a
            ' reload, the response is ignored.
            Dim objListOfCallNumbers = p_modelState.HashTable("BilledAssignment_ListOfCallNumbers")
            If objListOfCallNumbers IsNot Nothing Then
                Dim dtoCallNumber As CalledNumberDirectoryInfo = CType(p_modelState.HashTable("BilledAssignment_ListOfCallNumbers"), Dictionary(Of String, CalledNumberDirectoryInfo)).First.Value
                If Not m_dictByName.TryGetValue(dtoCallNumber.DirectoryNumber, numberData) Then
                    Exit Sub
                End If
                numberData.Info = dtoCallNumber
            Else
                '' Get by GUID ID
                Dim recordGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

                If recordGuid = Guid.Empty Then
                    Throw New ApplicationException("There was no record identifier found for this number.  Cannot edit this record.  If this problem persists, copy this message and email your system administrator so that this problem can be corrected.")
                Else
                    ' A GUID response is matched by scanning every entry for the same
                    ' billed-assignment GUID.
                    For Each curKeyValuePair In m_dictByName
                        If curKeyValuePair.Value.Info.BilledAssignmentGuid = recordGuid Then
                            numberData = curKeyValuePair.Value
                            Exit For
                        End If
                    Next
                End If
            End If
            If numberData Is Nothing Then
                Throw New ApplicationException("There was no item number or name record loaded that matches this number.  Cannot edit this record.  If this problem persists, copy this message and email your system administrator so that this problem can be corrected.")
            End If

            'gets the grid and puts it in a dataset.
            m_activeNumber = numberData
            numberData.ModelData = p_modelState
            ' Storing the DataSet here makes IsLoaded true, and HasChanges then tracks edits to
            ' this number even after the user switches away.
            numberData.DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

            '' Destorys each one and makes new objects
            ObjectHelper.DestroyObject(m_treeData)
            ' A new controller binds the grid with the CustomerCodeRelatedNumber action set;
            ' CustomGridLoad is supplied as its load callback.
            m_treeData = New UniqueGridTreeController(Me.grdAccounting.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New CustomerCodeRelatedNumber(), Nothing), AddressOf Me.CustomGridLoad)
            m_treeData.ManageDropdownsPerCell = True

            '' Add the columns to the grid using the dataset
            Dim lstKeyValuePairs As New List(Of UniqueModelStateItem)

            ' Every HashTable entry of the response, including DataSet, GUID and any search group,
            ' is passed to the controller as a constant item.
            For Each treeData As Object In p_modelState.HashTable
                Dim dtn As DictionaryEntry = CType(treeData, DictionaryEntry)
                Dim key As String = StringManip.ObjectToString(dtn.Key)
                lstKeyValuePairs.Add(UniqueModelStateItem.CreateForConstant(key, dtn.Value))
            Next
            m_treeData.LoadData(lstKeyValuePairs)
        Catch ex As Exception
            '' Destorys each one and makes new objects
            ObjectHelper.DestroyObject(m_treeData)
            Me.grdAccounting.LoadException = ex
        End Try
    End Sub

    Private Sub CustomGridLoad(ByVal p_modelState As ModelState)
    End Sub
#End Region

#Region " Interfaces "

#Region " IStandardDataForm "

    ''' <summary>
    ''' recordGuid is not used. The call always returns True because load results are reported on
    ''' the grid instead.
    ''' </summary>
    Public Function LoadData(ByVal recordGuid As System.Guid) As Boolean Implements IStandardDataForm.LoadData
        LoadDataAsync()
        Return True
    End Function

    ''' <summary>
    ''' True when the tree reports changes, or when any number's DataSet has changes, including
    ''' numbers not currently shown.
    ''' </summary>
    Public ReadOnly Property HasChanges As Boolean Implements IStandardDataForm.HasChanges
        Get
            If m_treeData IsNot Nothing Then
                If m_treeData.HasChanges Then
                    Return True
                End If
            End If
            If m_dictByName Is Nothing Then
                Return False
            End If
            For Each kvp In m_dictByName
                If kvp.Value.HasChanges Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Save order: with no changes it succeeds at once, then the tree check can stop it, then every
    ''' changed number is validated. The first validation failure aborts before anything is sent.
    ''' Each changed DataSet becomes one UPDATE in a single PerformMultipleActions request sent
    ''' synchronously, and success triggers a full reload that re-fetches everything.
    ''' </summary>
    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        If Not HasChanges Then
            Return True
        End If
        If m_treeData IsNot Nothing Then
            '' Validate related accounting rows.
            If m_treeData(True) Then
                Return False
            End If
        End If

        Dim ms As New ModelState("Maintenance.PerformMultipleActions")
        '' Loopthru each number and run its validations.
        For Each kvp In m_dictByName
            If kvp.Value.HasChanges Then
                If Not kvp.Value.Validate Then
                    Return False
                End If

                Dim msInner As New ModelState("CustomerCodeRelatedNumber.UPDATE")
                msInner.HashTable("DataSet") = kvp.Value.DataSet
                ms.ModelList.Add(msInner)
            End If
        Next

        Dim retVal = WinController.TransferControl(ms, Me.FindForm(), True)
        If retVal Then
            LoadDataAsync()
        End If
        Return retVal
    End Function
#End Region

#End Region

#Region " Directory Number "
    ''' <summary>
    ''' Skips ResetData, so GUID-keyed numbers keep their loaded data. The active number stays
    ''' selected if it is still included or has changes.
    ''' </summary>
    Friend Sub DirectoryNumberUpdated()
        '' Force a reload of the item number and names.
        LoadDataAsync_DoLoad()
    End Sub

#End Region


#Region " When a new row is aded "

    Public Delegate Sub ProvideRelatedAccountingDataEventHandler(ByVal sender As Object,
                                                                 ByVal e As RelatedAccountingData)
    Public Event ProvideRelatedAccountingData As ProvideRelatedAccountingDataEventHandler

    ''' <summary>
    ''' Links each new row to the active number's billed assignment and suggests a start date. It
    ''' then asks the host for site and organization values and writes only the non-empty ones.
    ''' </summary>
    Private Sub m_treeData_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeData.AfterRowAdded
        '' Set the GUID Link for this row.
        Dim csObj As New Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName()

        e.rowManagerForNewRow.UpdateFieldIfFound(csObj.FnBilledAssignmentGUID(), m_activeNumber.Info.BilledAssignmentGuid)

        Dim optNewStartDate As Date? = ResolveNewStartDate()
        If optNewStartDate.HasValue Then
            e.rowManagerForNewRow.UpdateFieldIfFound(csObj.FnBillingStartDate(), optNewStartDate.Value)
        End If

        Dim evnt As New RelatedAccountingData
        RaiseEvent ProvideRelatedAccountingData(sender, evnt)
        If evnt.SiteGuid.GetValueOrDefault(Guid.Empty) <> Guid.Empty Then
            e.rowManagerForNewRow.UpdateFieldIfFound(csObj.FnSiteGUID(), evnt.SiteGuid.Value)
        End If
        If evnt.OrgGuid.GetValueOrDefault(Guid.Empty) <> Guid.Empty Then
            e.rowManagerForNewRow.UpdateFieldIfFound(csObj.FnOrganizationGUID(), evnt.OrgGuid.Value)
        End If
    End Sub

    ''' <summary>
    ''' Suggests a start date for a new row. A closed row pushes the candidate to one second after
    ''' its end. An open-ended row that starts today or later makes the method return Nothing, so no
    ''' date is set. Any other open-ended row raises the candidate to at least today's midnight.
    ''' With no rows, the result is Nothing.
    ''' </summary>
    Private Function ResolveNewStartDate() As Date?
        If m_activeNumber Is Nothing Then
            Return Nothing
        End If

        '' Tag on one second after current last week end date.
        Dim lstCustCodes As List(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic) = Unique.CoreBase.DTO.Transfer.From.DataSet(Of Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)(m_activeNumber.DataSet)
        Dim minimumStartDate As Date = Date.Now.Date
        Dim maxExistingEndDate As Date? = Nothing
        For Each dtoData As Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic In lstCustCodes
            If dtoData.BillingEndDate IsNot Nothing Then
                ' On the first closed row the running value defaults to that row's own end date,
                ' so the result is end plus one second. An end of 23:59:59 gives midnight of the
                ' next day.
                maxExistingEndDate = DateTimeManip.MaxDate(maxExistingEndDate.GetValueOrDefault(dtoData.BillingEndDate.Value), dtoData.BillingEndDate.Value.AddSeconds(1))
            Else
                If dtoData.BillingStartDate IsNot Nothing AndAlso dtoData.BillingStartDate.Value >= minimumStartDate Then
                    Exit Function
                End If
                maxExistingEndDate = DateTimeManip.MaxDate(maxExistingEndDate.GetValueOrDefault(minimumStartDate), minimumStartDate)
            End If
        Next
        Return maxExistingEndDate
    End Function

#End Region

#Region " BeforeCellActive "

    ''' <summary>
    ''' Cancels cell activation when nothing is active, or when the active number has no
    ''' billed-assignment GUID, because new rows could not be linked to it.
    ''' </summary>
    Private Sub m_treeData_BeforeCellActive(ByVal sender As Object, e As UniqueGridTreeController.BeforeCellActivateEventArgs) Handles m_treeData.BeforeCellActive
        If m_activeNumber Is Nothing Then
            e.UltraGridArgs.Cancel = True
        End If
        If m_activeNumber.Info.BilledAssignmentGuid = Guid.Empty Then
            '' Can't update accounts for Entire Item(s) or ALL numbers.
            e.UltraGridArgs.Cancel = True
        End If
    End Sub

#End Region

#Region " After Target Cell Update "

    Public Delegate Sub AfterCustomerCodeTargetCellUpdateEventHandler(ByVal sender As Object, ByVal e As TargetCellUpdatedEventArgs)
    Public Event AfterCustomerCodeTargetCellUpdate As AfterCustomerCodeTargetCellUpdateEventHandler

    ''' <summary>
    ''' When a dropdown choice in the customer code or organization column carries related columns,
    ''' the other two GUIDs are copied from the chosen dropdown row into the edited row. The event
    ''' is raised first for the edited cell, then once more for each related field that actually
    ''' changed.
    ''' </summary>
    Private Sub grdAccounting_AfterTargetCellUpdate(sender As Object, e As TargetCellUpdatedEventArgs) Handles grdAccounting.AfterTargetCellUpdate
        Dim typeRelatedToUpdate As String = String.Empty
        Dim typeRelatedToUpdate2 As String = String.Empty
        Dim relatedGuid As Guid = Nothing
        Dim relatedGuid2 As Guid = Nothing
        If e.RelatedDropdownData IsNot Nothing Then
            Dim gridTarget As GridControl.GridTargetRow = TryCast(e.TargetRow, GridControl.GridTargetRow)
            Dim csObj As New Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.SchemaName
            Dim drEdit As DataRow = UltraGridHelper.ListObjectRelatedDataRow(e.TargetRow.ListObject, True)
            ' For any other column both related names stay empty, so UpdateRelatedField returns
            ' Guid.Empty and no extra events are raised.
            If e.ColumnName = csObj.FnCustomerCodeGUID Then
                typeRelatedToUpdate = csObj.FnOrganizationGUID
                typeRelatedToUpdate2 = csObj.FnSiteGUID
            ElseIf e.ColumnName = csObj.FnOrganizationGUID Then
                typeRelatedToUpdate = csObj.FnCustomerCodeGUID
                typeRelatedToUpdate2 = csObj.FnSiteGUID
            End If

            relatedGuid = UpdateRelatedField(typeRelatedToUpdate, e, drEdit, gridTarget)
            relatedGuid2 = UpdateRelatedField(typeRelatedToUpdate2, e, drEdit, gridTarget)
        End If

        RaiseEvent AfterCustomerCodeTargetCellUpdate(sender, e)

        ' The extra raises reuse e with ColumnName and NewValue overwritten, so its original
        ' values are gone after these calls.
        Call AfterTargetCellUpdate_RaiseRelatedFieldUpdatedEvent(sender, e, relatedGuid, typeRelatedToUpdate)
        Call AfterTargetCellUpdate_RaiseRelatedFieldUpdatedEvent(sender, e, relatedGuid2, typeRelatedToUpdate2)
    End Sub

    Private Sub AfterTargetCellUpdate_RaiseRelatedFieldUpdatedEvent(ByVal sender As Object, ByVal e As TargetCellUpdatedEventArgs, ByVal relatedGuid As Guid, fnRelated As String)
        If relatedGuid <> Guid.Empty Then
            '' an extra raise for the customer code GUID we just updated
            e.ColumnName = fnRelated
            e.NewValue = relatedGuid
            RaiseEvent AfterCustomerCodeTargetCellUpdate(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Returns the new GUID only when it differs from the row's value, and Guid.Empty otherwise.
    ''' Picking a customer code whose dropdown row has organization G1 while the row holds G0 sets
    ''' G1 and returns it. A visible row is updated through its grid cell, with that row's dropdowns
    ''' reloaded; otherwise the DataRow is written directly. Either way a pending added row is then
    ''' committed.
    ''' </summary>
    Private Function UpdateRelatedField(fnRelated As String, e As TargetCellUpdatedEventArgs, drEdit As DataRow, gridTarget As GridControl.GridTargetRow) As Guid
        If String.IsNullOrEmpty(fnRelated) OrElse Not e.RelatedDropdownData.HasColumn(fnRelated) Then
            Return Guid.Empty
        Else
            Dim qcId As Guid = GuidHelper.ObjectToGuid(e.RelatedDropdownData.GetValue(fnRelated))
            Dim qcIdExisting As Guid = GuidHelper.ObjectToGuid(drEdit.Item(fnRelated))
            If qcId <> qcIdExisting Then
                If gridTarget Is Nothing Then
                    '' No grid visiblity or something?  Could we just update the underlying datarow data?  I wonder what sets this value ?
                    drEdit.Item(fnRelated) = qcId
                Else
                    '' Update the GUID
                    gridTarget.GridRow.Cells(fnRelated).Value = qcId

                    '' Force a dropdown load on the site code of the updated base row.
                    m_treeData.LoadAllDropdownsForRow(gridTarget.GridRow, fnRelated)
                End If
                m_treeData.TryCommitPendingAddRow()
                Return qcId
            Else
                Return Guid.Empty
            End If
        End If
    End Function

#End Region

#Region " Display Formats "

    ''' <summary>
    ''' Only edits to the billing end date are passed to the helper before the value is stored;
    ''' other columns update unchanged.
    ''' </summary>
    Private Sub m_treeData_BeforeCellDataUpdated(sender As Object, e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeData.BeforeCellDataUpdated
        '' The grid was allowing the entire end date to be updated.  We just want to the end date.
        '' I apparently can modify the backend value of a dropdown row with needed changes.
        If e.Column.Key = CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date.ToString Then
            UltraGridHelper.AppendEndOfDayTimeBeforeUpdate(sender, e)
        End If
    End Sub

#End Region

#Region " Search Options "
    Private Const mc_searchConfigKey As String = "BilledAssnCustomerCodeSearch"
    Private Property SearchOptionShowHistorical As Boolean
    ''' <summary>
    ''' The handler is attached after Checked is set from the saved value, so the initial assignment
    ''' does not prompt or reload.
    ''' </summary>
    Private Sub InitializeSearchOptions()
        Using settingManager As New SimpleSettingManager(Of Boolean)(False)
            SearchOptionShowHistorical = settingManager.LoadSetting(mc_searchConfigKey)
            Me.chkShowHistoricalData.Checked = SearchOptionShowHistorical
            AddHandler chkShowHistoricalData.CheckedChanged, AddressOf chkShowHistoricalData_CheckedChanged
        End Using
    End Sub
    ''' <summary>
    ''' Reverting the checkbox below re-enters this handler with equal values and exits at the first
    ''' check. With pending changes, Yes saves and stops if the save fails, No carries on and the
    ''' reload discards the edits, and Cancel reverts. The new choice is then saved as a setting and
    ''' a full reload applies the filter.
    ''' </summary>
    Private Sub chkShowHistoricalData_CheckedChanged(sender As Object, e As EventArgs)
        '' Exit quick, nothing changed
        If SearchOptionShowHistorical = Me.chkShowHistoricalData.Checked Then
            Exit Sub
        End If
        Using settingManager As New SimpleSettingManager(Of Boolean)(False)
            If HasChanges Then
                Dim save As Boolean = True
                Dim choice As MsgBoxResult = DisplayMessage.ShowMessage("Save changes before reloading?", MsgBoxStyle.YesNoCancel, "Save Confirmation")
                If choice = MsgBoxResult.Cancel Then
                    save = False
                ElseIf choice = MsgBoxResult.Yes Then
                    If Not SaveData() Then
                        save = False
                    End If
                End If
                If Not save Then
                    '' They didn't want to save any changes, so reset the checkbox so they can try again.
                    Me.chkShowHistoricalData.Checked = SearchOptionShowHistorical
                    Exit Sub
                End If
            End If
            SearchOptionShowHistorical = Me.chkShowHistoricalData.Checked

            settingManager.SaveSetting(mc_searchConfigKey, SearchOptionShowHistorical)
        End Using

        Call LoadDataAsync()

    End Sub
#End Region

End Class
