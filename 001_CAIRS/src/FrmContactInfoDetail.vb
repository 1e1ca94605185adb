' Shows one subscriber and that subscriber's TCO manager list in two read-only controls,
' amcSubscriber and amcTCO. LoadDataAsync stores both GUIDs, then ReloadExistingData sends one
' asynchronous ModelState request per GUID through WinController. A completion callback fills each
' control when its request returns. The chkUseListView checkbox switches amcTCO between card and
' list layout, and the choice is kept as a Boolean setting under mc_useListView.
Imports Unique.Utilities
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.Root.Interfaces
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.Storage

Public Class FrmContactInfoDetail
    Implements ICustomReadOnlyDataForm
    ''' <summary>
    ''' Guid.Empty in either GUID means nothing is selected, and the matching request is skipped.
    ''' </summary>
    Private Property SubscriberGuid As Guid
    Private Property TcoGuid As Guid
    Private Const mc_useListView As String = "UseContactTCOListView"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' No TCO data exists yet, so the CheckedChanged handler's ModelState guard is meant to
        ' stop a checkbox change here from saving or redrawing.
        InitListView()
        ' Add any initialization after the InitializeComponent() call.

        FormLayoutVersion = 1
        FormLayoutUltraDockManager = UltraDockManager1

    End Sub

    Public Event ReloadRequested As ICustomReadOnlyDataForm.ReloadRequestedEventHandler Implements ICustomReadOnlyDataForm.ReloadRequested

    Public Sub LoadDataAsync(ByVal p_tcoGuid As Guid, ByVal p_subscriberGuid As Guid)

        Me.SubscriberGuid = p_subscriberGuid
        Me.TcoGuid = p_tcoGuid

        Me.ReloadExistingData()
    End Sub

    ''' <summary>
    ''' Both loads are only started here and finish in either order. True is returned before either
    ''' one completes.
    ''' </summary>
    Public Function ReloadExistingData() As Boolean Implements ICustomReadOnlyDataForm.ReloadExistingData
        LoadSubscriber()
        LoadTCOList()

        ReloadExistingData = True
    End Function


    Private Sub LoadSubscriber()

        If Me.SubscriberGuid = Guid.Empty Then
            ' LoadException serves as a message channel: informational text appears in the control
            ' in place of data.
            amcSubscriber.LoadException = New InformationMessageException("There is no subscriber currently selected.")
        Else
            amcSubscriber.LoadException = New InformationMessageException("Loading ...  Please wait.")

            Dim ActModel As New ModelState("Subscribers.SELECT")
            ActModel.HashTable("GUID") = Me.SubscriberGuid

            WinController.TransferControlAsync(ActModel, New TransferControlAsyncCompleted(AddressOf LoadSubscriberComplete))
        End If
    End Sub

    Private Sub LoadSubscriberComplete(ByVal sender As Object, ByVal modelLoad As ModelState)

        ' The reply can arrive after the form has closed, so updating its controls at that point
        ' must be avoided.
        If Me.IsDisposed = True Then Exit Sub

        ' This replaces the "Loading" placeholder, and a Nothing exception clears it.
        amcSubscriber.LoadException = modelLoad.Exception
        If modelLoad.Exception IsNot Nothing Then Exit Sub

        amcSubscriber.Initialize(modelLoad, 0, Nothing)
        amcSubscriber.MakeReadOnly(Activation.ActivateOnly)

    End Sub

    Private Sub LoadTCOList()

        If Me.TcoGuid = Guid.Empty Then
            amcTCO.LoadException = New InformationMessageException("There is no TCO currently selected.")
        Else
            amcTCO.LoadException = New InformationMessageException("Loading ...  Please wait.")

            Dim ActModel As New ModelState("Subscribers.LIST.TCOManagers")
            ActModel.HashTable("GUID") = Me.TcoGuid

            WinController.TransferControlAsync(ActModel, New TransferControlAsyncCompleted(AddressOf LoadTCOComplete))
        End If
    End Sub

    Private Sub LoadTCOComplete(ByVal sender As Object, ByVal modelLoad As ModelState)

        If Me.IsDisposed = True Then Exit Sub

        amcTCO.LoadException = modelLoad.Exception
        If modelLoad.Exception Is Nothing Then
            ' The layout is set before Initialize so the list is built in the layout the user
            ' chose.
            amcTCO.ShowCardView = Not Me.chkUseListView.Checked
            amcTCO.Initialize(modelLoad, 0, Nothing)
            amcTCO.MakeReadOnly(Activation.ActivateOnly)
        End If
        ' If the stored setting differs from the checkbox, changing the checkbox fires
        ' chkUseListView_CheckedChanged, which saves the setting again and redraws amcTCO.
        InitListView()
    End Sub

    Public Function ReloadNewRecord() As Boolean Implements ICustomReadOnlyDataForm.ReloadNewRecord
        Dim e As ReloadEventArgs = New ReloadEventArgs()
        RaiseEvent ReloadRequested(Me, e)

        ' The result is whatever a ReloadRequested handler set on e.
        Return e.IsReloaded
    End Function

    Private Function InitListViewSettingsManager() As SimpleSetting.SimpleSettingManager(Of Boolean)

        Dim settingsManager = New SimpleSetting.SimpleSettingManager(Of Boolean)(False)
        Return settingsManager

    End Function

    Private Sub chkUseListView_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseListView.CheckedChanged

        ' A toggle made before a TCO list has loaded successfully is neither saved nor applied.
        If amcTCO.ModelState Is Nothing Then Exit Sub
        If amcTCO.ModelState.Exception IsNot Nothing Then Exit Sub

        Dim useListView As Boolean = Me.chkUseListView.Checked
        Dim settingsManager As SimpleSetting.SimpleSettingManager(Of Boolean) = InitListViewSettingsManager()

        settingsManager.SaveSetting(mc_useListView, useListView)

        amcTCO.ShowCardView = Not Me.chkUseListView.Checked

        ' The existing ModelState is reused, so switching the layout sends no new request.
        amcTCO.Initialize(amcTCO.ModelState, 0, Nothing)
    End Sub

    Private Sub InitListView()
        Dim settingsManager As SimpleSetting.SimpleSettingManager(Of Boolean) = InitListViewSettingsManager()
        Dim useListView As Boolean = settingsManager.LoadSetting(mc_useListView)
        ' set control value
        If useListView <> chkUseListView.Checked Then
            chkUseListView.Checked = settingsManager.LoadSetting(mc_useListView)
        End If
    End Sub
End Class
