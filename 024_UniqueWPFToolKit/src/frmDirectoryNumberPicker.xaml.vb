' Lets the user pick a directory number for a switch and site. The constructor loads the site's
' number plans into a combo box. Show All, Enter in the search box or Next then fetches the
' selected plan's numbers through WinController once and caches the view by plan name.
' Double-clicking a row, or Next taking the first unassigned number, sets the public
' SelectedDirectoryNumber and SelectedDirectoryNumberGuid fields before the window closes.
#Region "Using Statements"
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
#End Region

''' <summary>
''' Interaction logic for frmDirectoryNumberPicker.xaml
''' </summary>
Public Class FrmDirectoryNumberPicker

#Region "PROPERTIES"
    ''' <summary>
    ''' Maps each plan name in the combo box to its GUID. It is filled once by
    ''' FillNumberPlansDropDown and read by GetViewFromDb to query that plan.
    ''' </summary>
    Dim npGuidsDictionary As Dictionary(Of String, Guid) = New Dictionary(Of String, Guid)
    ''' <summary>
    ''' Holds one slimmed view per plan name, so each plan is queried at most once per window. The
    ''' same view object is reused, which is why GetDataView clears its RowFilter on every call.
    ''' </summary>
    Dim NumPlanListingViews As Dictionary(Of String, DataView) = New Dictionary(Of String, DataView)
    ''' <summary>
    ''' Maps directory number text to its GUID across every plan loaded so far. A number that
    ''' appears in a later plan overwrites the earlier entry.
    ''' </summary>
    Dim NumPlanListingsWithGuids As Dictionary(Of String, Guid) = New Dictionary(Of String, Guid)
    ''' <summary>
    ''' Result for the caller. It stays empty, and the GUID stays Guid.Empty, when the window closes
    ''' without a pick.
    ''' </summary>
    Public SelectedDirectoryNumber As String = String.Empty
    Public SelectedDirectoryNumberGuid As Guid = Guid.Empty
#End Region

#Region "FUNCTIONS & SUBROUTINES"
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Property m_SwitchGuid As Guid
    Private Property m_SiteGuid As Guid

    ''' <summary>
    ''' Chains to the parameterless constructor so the XAML controls exist before the dropdown is
    ''' filled. The parameterless constructor alone leaves the plan list empty.
    ''' </summary>
    Public Sub New(ByVal switchGuid As Guid, ByVal siteGuid As Guid)

        Me.New()
        m_SwitchGuid = switchGuid
        m_SiteGuid = siteGuid
        FillNumberPlansDropDown()

    End Sub

    ''' <summary>
    ''' Asks NumberPlan.LIST.BySwitch for the switch and site plans and expects the result under the
    ''' DataSet key. Only the first table is read, and a repeated plan name is skipped, so its first
    ''' GUID is the one kept.
    ''' </summary>
    Private Sub FillNumberPlansDropDown()
        Dim state As New Utilities.ModelState("NumberPlan.LIST.BySwitch")
        state.HashTable.Add("GUID", m_SwitchGuid)
        state.HashTable.Add("Site_GUID", m_SiteGuid)
        WinController.TransferControl(state)
        Dim ds As DataSet = CType(state.HashTable("DataSet"), DataSet)
        If ds IsNot Nothing Then
            If ds.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In ds.Tables(0).Rows
                    Dim npName As String = dr(CAIRS.Common.Schema.NumberPlanMain.Fields.name.ToString).ToString

                    If npGuidsDictionary.ContainsKey(npName) Then Continue For
                    npGuidsDictionary.Add(npName, Utilities.GuidHelper.ObjectToGuid(dr(CAIRS.Common.Schema.NumberPlanMain.Fields.guid.ToString)))
                    Me.cbxNumberPlans.Items.Add(npName)
                Next
            End If
        End If


    End Sub

    Private Sub btnCancel(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Shows a plan's numbers only if they are already cached. Selecting a plan that has not been
    ''' loaded leaves the grid as it was until Show All, Enter or Next loads it.
    ''' </summary>
    Private Sub cbxNumberPlans_SelectionChanged(ByVal sender As Object, ByVal e As Controls.SelectionChangedEventArgs)
        Dim selectedNplName As String = cbxNumberPlans.SelectedItem.ToString()
        If NumPlanListingViews.ContainsKey(selectedNplName) Then
            Me.dgDirNumbers.ItemsSource = NumPlanListingViews(selectedNplName)
        End If
    End Sub

    ''' <summary>
    ''' GetDataView already resets the cached view's filter. When no plan is selected it prompts and
    ''' returns Nothing, and the grid is left untouched.
    ''' </summary>
    Private Sub btnShowAll(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim wholeDv As DataView = GetDataView()
        txtSearch.Text = String.Empty
        If wholeDv Is Nothing Then Return
        Me.dgDirNumbers.ItemsSource = wholeDv
    End Sub

    ''' <summary>
    ''' Reached only when npName is not cached yet, so the Add at the end never meets a duplicate
    ''' key. npName must also be a key of npGuidsDictionary.
    ''' </summary>
    Private Function GetViewFromDb(npName As String) As DataView


        Dim state As New Utilities.ModelState("DirectoryNumberLookup.LIST.All")
        state.HashTable.Item("NumberPlanGroupGuid") = npGuidsDictionary(npName)
        state.HashTable.Item("SwitchGUID") = m_SwitchGuid
        state.HashTable("SearchText") = "="
        state.HashTable("SwitchType") = DTO.Table.Switch.SwitchType.SoftSwitch
        WinController.TransferControl(state)

        Dim ds As DataSet = CType(state.HashTable("DataSet"), DataSet)
        Dim dvDn As DataView = ds.Tables(0).AsDataView
        ' Runs on the full result, where the GUID is in column 0, before ToTable keeps only the
        ' seven display columns.
        UpdateNplWithGuids(dvDn)

        'TO MAKE THE OUTPUT LOOK NICE...
        Dim slimTable As DataTable = dvDn.ToTable(False, CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumber.ToString, _
                                                   CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DeviceName.ToString, _
                                                   CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.PortDescription.ToString, _
                                                   CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumberState.ToString, _
                                                   CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.SubscriberStatus.ToString, _
                                                   CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.ServiceProvider.ToString, _
                                                   CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.Community.ToString)
        ' slimTable keeps every row, because distinct is False, but only the seven listed columns
        ' in the given order.
        Dim dv As DataView = slimTable.AsDataView()

        NumPlanListingViews.Add(npName, dv)
        Return dv
    End Function

    Private Sub UpdateNplWithGuids(ByVal dv As DataView)
        For Each dr As DataRow In dv.ToTable().Rows

            NumPlanListingsWithGuids(dr(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumber.ToString).ToString) = Utilities.GuidHelper.ObjectToGuid(dr(0))

        Next
    End Sub

    ''' <summary>
    ''' Scans the whole plan for the first row whose state is UNASSIGNED in any letter case. For
    ''' rows in the states Assigned, unassigned, Reserved, the second row is picked and the window
    ''' closes. With no match, the message appears on the last row and the window stays open; an
    ''' empty plan shows nothing.
    ''' </summary>
    Private Sub btnNext(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim dv As DataView = GetDataView()
        If dv Is Nothing Then Return
        Dim dt As DataTable = GetDataView().ToTable()

        Dim found As Boolean = False
        For i As Integer = 0 To dt.Rows.Count - 1
            Dim dr As DataRow = dt.Rows(i)
            Dim status As String = dr(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumberState.ToString()).ToString()
            If status.ToUpper() = "UNASSIGNED" Then
                SetNumberAndGuidValues(dr(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumber.ToString).ToString())

                found = True
                Exit For
            Else
                If i = dt.Rows.Count - 1 Then
                    MsgBox("No Unavailable Numbers in this Number Plan. Please select another Number Plan.")
                End If

            End If
        Next

        If found Then
            Close()
        End If

    End Sub

    ''' <summary>
    ''' num must already be a key of NumPlanListingsWithGuids, which holds for any number taken from
    ''' a loaded view; otherwise the lookup throws.
    ''' </summary>
    Private Sub SetNumberAndGuidValues(ByVal num As String)
        Me.SelectedDirectoryNumber = num
        Me.SelectedDirectoryNumberGuid = NumPlanListingsWithGuids(num)
    End Sub

    ''' <summary>
    ''' Returns Nothing and focuses the combo box when no plan is selected. Otherwise it returns the
    ''' cached view, querying it on first use while the waiting label is shown, always with its
    ''' RowFilter cleared.
    ''' </summary>
    Private Function GetDataView() As DataView
        Dim dv As DataView = Nothing

        If (Me.cbxNumberPlans.SelectedIndex < 0) Then
            MsgBox("Please select a number plan first.", , "User Action Required")
            Me.cbxNumberPlans.Focus()
        Else

            Dim selectedNplName As String = cbxNumberPlans.SelectedItem.ToString()

            If (Not NumPlanListingViews.ContainsKey(selectedNplName)) Then
                Me.lblWaiting.IsEnabled = True
                Me.lblWaiting.Visibility = Visibility.Visible

                dv = GetViewFromDb(selectedNplName)
                Me.lblWaiting.IsEnabled = False
                Me.lblWaiting.Visibility = Visibility.Collapsed
            Else
                dv = NumPlanListingViews(selectedNplName)
            End If
            dv.RowFilter = Nothing
        End If

        Return dv
    End Function

#End Region

#Region "FUNCTIONS & SUBROUTINES"
    Private Sub dgDirNumbers_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        GridDoubleClick()
    End Sub

    Private Sub GridDoubleClick()
        If dgDirNumbers.SelectedIndex > -1 Then 'Prevent from closing if mouse click on column header
            Dim drv As DataRowView = CType(dgDirNumbers.SelectedItem, DataRowView)
            SetNumberAndGuidValues(drv(CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumber.ToString).ToString())
            Close()
        End If
    End Sub

    Private Sub bwGetLIst_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim worker As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
    End Sub

    ''' <summary>
    ''' On Enter, filters DirectoryNumber to contain the trimmed text; for example, typing 55 gives
    ''' like '*55*'. Blank text keeps the filter GetDataView just cleared, so all numbers are shown.
    ''' </summary>
    Private Sub TextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs)

        If e.Key = Key.Enter Then
            Dim filter As String = txtSearch.Text.Trim()
            Dim dv As DataView = GetDataView()
            If filter <> String.Empty Then
                If dv IsNot Nothing Then
                    dv.RowFilter = String.Format("{0} like '*{1}*'", CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSiteForVoIp.Fields.DirectoryNumber.ToString(), EscapeLikeValue(filter))
                End If
            End If
            If dv IsNot Nothing Then
                Me.dgDirNumbers.ItemsSource = dv
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes user text literal inside a DataView LIKE pattern by bracketing wildcard and bracket
    ''' characters and doubling quotes, so 5*'1 becomes 5[*]''1.
    ''' </summary>
    Private Function EscapeLikeValue(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder(value.Length)
        For Each c As Char In value
            Select Case c
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Shows the unfiltered list. With no plan selected, GetDataView prompts and the grid source
    ''' becomes Nothing.
    ''' </summary>
    Private Sub btn_clearText(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        txtSearch.Text = String.Empty
        Dim dv As DataView = GetDataView()
        Me.dgDirNumbers.ItemsSource = dv
    End Sub

#End Region

End Class
