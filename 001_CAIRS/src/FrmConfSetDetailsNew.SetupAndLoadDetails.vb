' Drives the detail window for one configured telephone set: it builds the switch-specific set
' object, wires its events to the form, and tracks whether anything needs saving. LoadDetails
' picks a set class from the switch type and configuration type, hooks its load events and starts
' the load. ChangeConfiguredSet later rebuilds the set in place when the configuration type
' changes. Every swap is bracketed by RemoveConfiguredSetHandles and AddConfiguredSetHandles on
' the shared confSet field. The close handlers detach everything again and dispose the set and
' child controls.
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Partial Public Class FrmConfSetDetailsNew
    Inherits FrmGenericEditDetails
    ''' <summary>
    ''' Collects cleanup lambdas that LoadDetails registers for the handlers it attaches; it is
    ''' constructed with this form.
    ''' </summary>
    Private m_frmClosingMethods As New FormClosedMethodList(Me)

    ''' <summary>
    ''' Subscribes the form to the current confSet. The hunt-group and speed-dial hooks need both
    ''' the interface and a matching ConfigurationType, so a hunt-capable class with another
    ''' configuration type gets no MLHG hook.
    ''' </summary>
    Private Sub AddConfiguredSetHandles()
        If confSet IsNot Nothing Then
            AddHandler confSet.SiteChanged, AddressOf confSet_SiteChanged
            AddHandler confSet.SelectedAppearanceChanged, AddressOf confSet_SelectedAppearanceChanged
            AddHandler confSet.SwitchTypeChanged, AddressOf confSet_SwitchTypeChanged
            AddHandler confSet.ScriptParameters.ScriptLoaded, AddressOf confSet_NewScriptLoaded
            AddHandler confSet.NumberChanged, AddressOf confSet_NumberChanged
            AddHandler confSet.PortChanged, AddressOf confSet_PortChanged
            AddHandler confSet.SetTypeLoaded, AddressOf confSet_SetTypeLoaded
            If GetType(IMultilineHunt).IsAssignableFrom(confSet.GetType()) AndAlso
                (confSet.ConfigurationType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary OrElse
                 confSet.ConfigurationType = SetManagementDerived.ConfigurationType.MultiLineHuntMember) Then
                AddHandler DirectCast(confSet, IMultilineHunt).MLHG.Loaded, AddressOf confSetMlhg_MemberDataLoaded
            End If
            AddHandler confSet.DeleteScriptsLoaded, AddressOf confSet_DeleteScriptsLoaded
            AddHandler confSet.BeforeLoadDefaultGuidFromScript, AddressOf confSet_BeforeLoadDefaultGuidFromScript
            AddHandler confSet.IndirectDeleteRequested, AddressOf confSet_IndirectDeleteRequested
            If GetType(ISpeedDialGroup).IsAssignableFrom(confSet.GetType()) AndAlso
               confSet.ConfigurationType = SetManagementDerived.ConfigurationType.SpeedDialGroup Then
                AddHandler DirectCast(confSet, ISpeedDialGroup).SPD.GroupLoaded, AddressOf confSetSpd_GroupLoaded
                AddHandler DirectCast(confSet, ISpeedDialGroup).SPD.MembersLoaded, AddressOf confSetSpd_MembersLoaded
            End If
            If FacilitiesConnectivityControl1 IsNot Nothing Then
                ' Removing before adding keeps exactly one subscription, since this runs again
                ' after every ChangeConfiguredSet; RemoveHandler on a delegate that was never
                ' added does nothing.
                RemoveHandler FacilitiesConnectivityControl1.LoadFacilitiesCompleted, AddressOf LoadConnectivityCompleted
                AddHandler FacilitiesConnectivityControl1.LoadFacilitiesCompleted, AddressOf LoadConnectivityCompleted
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors AddConfiguredSetHandles with the same conditions, which read the set's current
    ''' ConfigurationType. It must run before that type changes, or the MLHG and SPD handlers would
    ''' be skipped and left attached.
    ''' </summary>
    Private Sub RemoveConfiguredSetHandles()
        If confSet IsNot Nothing Then
            RemoveHandler confSet.SiteChanged, AddressOf confSet_SiteChanged
            RemoveHandler confSet.SelectedAppearanceChanged, AddressOf confSet_SelectedAppearanceChanged
            RemoveHandler confSet.SwitchTypeChanged, AddressOf confSet_SwitchTypeChanged
            RemoveHandler confSet.ScriptParameters.ScriptLoaded, AddressOf confSet_NewScriptLoaded
            RemoveHandler confSet.NumberChanged, AddressOf confSet_NumberChanged
            RemoveHandler confSet.PortChanged, AddressOf confSet_PortChanged
            RemoveHandler confSet.SetTypeLoaded, AddressOf confSet_SetTypeLoaded
            If GetType(IMultilineHunt).IsAssignableFrom(confSet.GetType()) AndAlso
                (confSet.ConfigurationType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary OrElse
                 confSet.ConfigurationType = SetManagementDerived.ConfigurationType.MultiLineHuntMember) Then
                RemoveHandler DirectCast(confSet, IMultilineHunt).MLHG.Loaded, AddressOf confSetMlhg_MemberDataLoaded
            End If
            RemoveHandler confSet.DeleteScriptsLoaded, AddressOf confSet_DeleteScriptsLoaded
            RemoveHandler confSet.BeforeLoadDefaultGuidFromScript, AddressOf confSet_BeforeLoadDefaultGuidFromScript
            RemoveHandler confSet.IndirectDeleteRequested, AddressOf confSet_IndirectDeleteRequested
            If GetType(ISpeedDialGroup).IsAssignableFrom(confSet.GetType()) AndAlso
               confSet.ConfigurationType = SetManagementDerived.ConfigurationType.SpeedDialGroup Then
                RemoveHandler DirectCast(confSet, ISpeedDialGroup).SPD.GroupLoaded, AddressOf confSetSpd_GroupLoaded
                RemoveHandler DirectCast(confSet, ISpeedDialGroup).SPD.MembersLoaded, AddressOf confSetSpd_MembersLoaded
            End If
            If FacilitiesConnectivityControl1 IsNot Nothing Then RemoveHandler FacilitiesConnectivityControl1.LoadFacilitiesCompleted, AddressOf LoadConnectivityCompleted
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds confSet as the class matching the window's switch type and ConfigType, keeping the
    ''' old set's data. Handlers come off the old object first, are restored if conversion yields
    ''' Nothing, and go onto the new object only after the swap.
    ''' </summary>
    Friend Sub ChangeConfiguredSet()
        RemoveConfiguredSetHandles()
        ' The new set takes the window's configuration (ConvertToConfigurdSet copies the set's own).
        confSet.ConfigurationType = ConfigType
        Dim buildSet As ConfiguredSetDevice = Nothing
        ' For example, EWSD with SpeedDialGroup gives ConfiguredSetEWSDSpeedDialGroup, and SL100
        ' with MultiLineHuntMember gives ConfiguredSetSL100MultilineHunt. AVAYA, CS1000_M1 and
        ' Lucent_5ESS ignore ConfigType, and unlisted switch types fall back to the base
        ' ConfiguredSetDevice.
        Select Case _switchType
            Case Unique.DTO.Table.Switch.SwitchType.SL100

                If ConfigType = Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary OrElse
                    ConfigType = Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntMember Then
                    buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetSL100MultilineHunt)(confSet)
                Else
                    buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetSL100)(confSet)
                End If


            Case Unique.DTO.Table.Switch.SwitchType.CS2100
                If ConfigType = Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary OrElse
                    ConfigType = Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntMember Then
                    buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetCS2100MultilineHunt)(confSet)
                Else
                    buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetCS2100)(confSet)
                End If

            Case Unique.DTO.Table.Switch.SwitchType.AVAYA
                buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetAvaya)(confSet)
            Case Unique.DTO.Table.Switch.SwitchType.CS1000_M1
                buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetCS1000)(confSet)
            Case Unique.DTO.Table.Switch.SwitchType.EWSD
                If ConfigType = Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntMember OrElse
                    ConfigType = Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                    buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetEWSDMultiLineHunt)(confSet)
                ElseIf ConfigType = Common.Schema.SetManagementDerived.ConfigurationType.SpeedDialGroup Then
                    buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetEWSDSpeedDialGroup)(confSet)
                Else
                    buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetEWSD)(confSet)
                End If
            Case Unique.DTO.Table.Switch.SwitchType.HIPATH
                If ConfigType = Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntMember OrElse
                    ConfigType = Common.Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                    buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetHiPathMultiLineHunt)(confSet)
                Else
                    buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetHiPath)(confSet)
                End If
            Case Unique.DTO.Table.Switch.SwitchType.Lucent_5ESS
                buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSet5ESS)(confSet)
            Case Else
                buildSet = ConfiguredSetDevice.ConvertToConfigurdSet(Of ConfiguredSetDevice)(confSet)
        End Select
        ''Return a null builSet to prevent this method from proceeding if
        '' there is an invalid switchtype
        If buildSet Is Nothing Then
            ' Conversion failed, so the old set stays current and gets its subscriptions back.
            AddConfiguredSetHandles()
            Exit Sub
        End If

        ' The old set is disposed only after a replacement exists, so confSet never holds a
        ' disposed object.
        confSet.Dispose()
        confSet = buildSet
        Dim activeColumnKey As String = Nothing

        ' The grid rebinds to the new set, so the active cell is moved to the same column on the
        ' first row. If there is no active cell or no rows, it is left alone.
        If Me.amcDetails.TheGrid.ActiveCell IsNot Nothing Then activeColumnKey = Me.amcDetails.TheGrid.ActiveCell.Column.Key
        If Not String.IsNullOrEmpty(activeColumnKey) Then
            If amcDetails.TheGrid.Rows.Any Then amcDetails.TheGrid.ActiveCell = amcDetails.TheGrid.Rows(0).Cells(activeColumnKey)
        End If
        AddConfiguredSetHandles()

        ' Hunt-group member data is loaded explicitly for the new object; its Loaded event is
        ' already hooked by AddConfiguredSetHandles when the configuration type matches.
        If GetType(IMultilineHunt).IsAssignableFrom(confSet.GetType()) Then
            DirectCast(confSet, IMultilineHunt).MLHG.Load()
        End If


        SetDeviceViewableFields(True)
        LoadNumberDropDown(Me.amcDetails, confSet.PrimaryKey)
        LoadPortDropDown(Me.amcDetails)
        If Me.buttonProps IsNot Nothing Then
            buttonProps.Initialize(confSet)
            buttonProps.SetButtonsViewableFields(True)
            ' The button grid's number list is keyed by the selected appearance's button number,
            ' or by the set's own PrimaryKey when no appearance is selected.
            LoadNumberDropDown(Me.buttonProps.amcDisplay, If(confSet.SelectedAppearance Is Nothing, confSet.PrimaryKey, confSet.SelectedAppearance.ButtonNumber))

        End If
        MdiContainer.UpdateScriptStatus()
    End Sub

    ''' <summary>
    ''' Waits for any background work on the set before answering. It polls every 100 ms and pumps
    ''' the message loop so async completions can run on the UI thread, then defers to
    ''' SaveDetails_NeedToSave.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            While confSet.AsyncProcessing
                System.Threading.Thread.Sleep(100)
                Application.DoEvents()
            End While
            Return SaveDetails_NeedToSave()
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides the base member of the same name. The facilities control's HasChanges is
    ''' consulted only when its first row has a port directory number and a non-empty design Guid.
    ''' Every other path falls out of the function and returns the Boolean default, False. For
    ''' example, a first row whose DesignGuid is Guid.Empty reports no facilities changes.
    ''' </summary>
    Private Shadows Function FacilitiesHasChanges() As Boolean
        If FacilitiesConnectivityControl1 IsNot Nothing Then
            If FacilitiesConnectivityControl1.amcDetails IsNot Nothing AndAlso
                FacilitiesConnectivityControl1.amcDetails.TheGrid IsNot Nothing AndAlso
                FacilitiesConnectivityControl1.amcDetails.TheGrid.Rows IsNot Nothing AndAlso
                FacilitiesConnectivityControl1.amcDetails.TheGrid.Rows.Count > 0 Then
                If FacilitiesConnectivityControl1.amcDetails.TheGrid.Rows(0).Cells(Common.Schema.View.Connectivity.Fields.PortDirectoryNumber.ToString()).Value IsNot DBNull.Value AndAlso
                    FacilitiesConnectivityControl1.amcDetails.TheGrid.Rows(0).Cells(Common.Schema.View.Connectivity.Fields.DesignGuid.ToString()).Value IsNot DBNull.Value AndAlso
                    DirectCast(FacilitiesConnectivityControl1.amcDetails.TheGrid.Rows(0).Cells(Common.Schema.View.Connectivity.Fields.DesignGuid.ToString()).Value, Guid) <> Guid.Empty Then
                    If FacilitiesConnectivityControl1.HasChanges Then
                        Return True
                    Else

                        Return False

                    End If
                Else


                End If

            Else


            End If
        End If
    End Function

    Protected Overrides Function SaveDetails_NeedToSave() As Boolean
        ' Commits pending cell edits to the data source first, so the HasChanges checks below see
        ' what the user typed.
        amcDetails.TheGrid.UpdateData()
        Try
            ' A pending edit that cannot be committed is rethrown with user guidance instead of
            ' being treated as "no changes".
            If Me.buttonProps IsNot Nothing Then buttonProps.amcDisplay.TheGrid.UpdateData()
        Catch ex As Exception
            Throw New UniqueException("The active field contains changes that are not valid.  Please make a valid selection before proceeding or cancel editing by pressing the Esc (Escape) key on your keyboard." & ControlChars.NewLine & ControlChars.NewLine &
                             "If error persists, make sure to hit enter or select off cell before performing any other action.", ex)
        End Try
        ' A work order attached to the grid always counts as needing a save.
        If amcDetails.WorkOrderGUID <> Guid.Empty Then Return True
        Dim needToSave As Boolean = confSet.HasChanges
        ' OrElse short-circuits, so once one area reports changes the later checks are not run.
        needToSave = needToSave OrElse FacilitiesHasChanges()
        needToSave = needToSave OrElse AccountManagementHasChanges()
        needToSave = needToSave OrElse CustomerCodeHasChanges()
        needToSave = needToSave OrElse EquipmentServicesHasChanges()
        Return needToSave
    End Function
    ''' <summary>
    ''' Validation hook for values the grid rejected, used by both the device grid and the button
    ''' grid. Missing error details are raised as exceptions and caught below, which cancels the
    ''' edit and shows a generic error. Columns other than number and port are left untouched.
    ''' </summary>
    Private Sub HandleInvalidValueEntered(ByVal s As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs)
        Try
            If e.DataErrorInfo Is Nothing Then
                Throw New ArgumentNullException("Expected value from grid was null: DataErrorInfo")
            End If
            If e.DataErrorInfo.Cell Is Nothing Then
                Throw New ArgumentNullException("Expected value from grid was null: DataErrorInfo.Cell")
            End If
            If e.DataErrorInfo.Cell.Column Is Nothing Then
                Throw New ArgumentNullException("Expected value from grid was null: DataErrorInfo.Cell.Column")
            End If

            ' Convert.ToString turns a Nothing value into an empty string, so Trim is always safe
            ' here.
            Dim invalidValue As String = Convert.ToString(e.DataErrorInfo.InvalidValue).Trim()
            Select Case e.DataErrorInfo.Cell.Column.Key
                Case Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString()
                    Dim NumPrimaryKey As Integer = -1
                    Dim buttonType As Unique.DTO.Table.SetTypeButton.ButtonType = Nothing
                    ' The sender tells which grid raised the error. The device grid checks numbers
                    ' against the set's PrimaryKey as a Standard button. The button grid uses the
                    ' selected appearance's button number and type.
                    If s Is amcDetails Then
                        NumPrimaryKey = confSet.PrimaryKey
                        buttonType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard
                    Else
                        NumPrimaryKey = confSet.SelectedAppearance.ButtonNumber
                        buttonType = confSet.SelectedAppearance.ButtonType
                    End If
                    ' The number helper's True keeps the value and cancels nothing. The port
                    ' helper's result is assigned to Cancel directly, so the two helpers use
                    ' opposite senses.
                    e.Cancel = Not HandleInvalidValueEntered_NumberPlanListingGUID(invalidValue, NumPrimaryKey, buttonType)
                Case Common.Schema.SetMain.Fields.PortGUID.ToString()
                    e.Cancel = HandleInvalidValueEntered_PortGUID(invalidValue)
            End Select
        Catch ex As Exception
            e.Cancel = True
            DisplayMessage.ShowErrorForm(Me, New Exception("The data entered could not be validated due to an internal error.", ex), ExceptionMessageBoxSymbol.Error, "")

        End Try

    End Sub

    Private Sub confSet_SelectedAppearanceChanged(ByVal s As Object, ByVal e As System.EventArgs)
        ' Keeps account management and the button grid's number list in step with the newly
        ' selected appearance. The dropdown is reloaded only once buttonProps is initialized.
        If AccountManagementControl IsNot Nothing Then AccountManagementControl.SelectedNumberChanged(confSet.SelectedAppearance.ButtonNumber)
        If buttonProps IsNot Nothing AndAlso buttonProps.Initialized Then LoadNumberDropDown(Me.buttonProps.amcDisplay, confSet.SelectedAppearance.ButtonNumber)
    End Sub

    Private Sub confSet_SetTypeLoaded(ByVal s As Object, ByVal e As System.EventArgs)
        HandleSetTypeImage()
    End Sub

    ''' <summary>
    ''' Refreshes visible fields, then shows the set-type display only when confSet.SetType is
    ''' known. The interface control is re-created if missing or disposed, so an instance disposed
    ''' earlier is replaced rather than reused.
    ''' </summary>
    Public Sub HandleSetTypeImage()
        SetDeviceViewableFields(True)
        If buttonProps IsNot Nothing Then Me.buttonProps.SetButtonsViewableFields(True)
        If SetManagementInterface1 Is Nothing OrElse SetManagementInterface1.IsDisposed Then
            SetManagementInterface1 = New SetManagementInterface
        End If
        If confSet.SetType IsNot Nothing Then
            SetManagementInterface1.Initialize(confSet)
            ' Clears the panel's previous child before the interface control is added, so only one
            ' display sits in deviceDispPanel.
            DisposePanelChild(deviceDispPanel)
            deviceDispPanel.Controls.Add(SetManagementInterface1)
            LoadPortDropDown(Me.amcDetails)
        End If

    End Sub

    ''' <summary>
    ''' Sets up panes for ConfigType, hiding the hunt pane unless the configuration is a hunt
    ''' primary or member, and the speed-dial pane unless it is SpeedDialGroup. It then builds
    ''' confSet for the switch type, hooks its load events and calls Load. It returns True once Load
    ''' has been called; an exception propagates after Finally writes the elapsed time to debug
    ''' output.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As Guid, ByVal parentSearchGuid As Guid) As Boolean
        SetupPanes()
        If Not (ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary OrElse
            ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntMember) Then
            HideHuntPane()
        End If
        If Not ConfigType = SetManagementDerived.ConfigurationType.SpeedDialGroup Then
            HideSpeedDialGroup()
        End If
        Dim sw As New Stopwatch
        sw.Start()
        Try
            ' Only the SL100 and CS2100 hunt variants hook MLHG.Loaded here and receive
            ' ConfigType. Non-hunt SL100 and CS2100 sets are always built as ConfiguredSet.
            Select Case _switchType
                Case Unique.DTO.Table.Switch.SwitchType.SL100
                    If ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary OrElse
                    ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntMember Then
                        confSet = New ConfiguredSetSL100MultilineHunt(detailRecordGuid, ConfigType)
                        AddHandler DirectCast(confSet, IMultilineHunt).MLHG.Loaded, AddressOf confSetMlhg_MemberDataLoaded
                        ' The lambda reads the confSet field when it runs, so it detaches from
                        ' whatever set is current then, which may not be the one created here.
                        m_frmClosingMethods.Add(Sub()
                                                    If TypeOf confSet Is IMultilineHunt Then
                                                        RemoveHandler DirectCast(confSet, IMultilineHunt).MLHG.Loaded, AddressOf confSetMlhg_MemberDataLoaded
                                                    End If
                                                End Sub)
                    Else
                        confSet = New ConfiguredSetSL100(detailRecordGuid, SetManagementDerived.ConfigurationType.ConfiguredSet)
                    End If

                Case Unique.DTO.Table.Switch.SwitchType.CS2100
                    If ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary OrElse
                    ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntMember Then
                        confSet = New ConfiguredSetCS2100MultilineHunt(detailRecordGuid, ConfigType)
                        AddHandler DirectCast(confSet, IMultilineHunt).MLHG.Loaded, AddressOf confSetMlhg_MemberDataLoaded
                        m_frmClosingMethods.Add(Sub()
                                                    If TypeOf confSet Is IMultilineHunt Then
                                                        RemoveHandler DirectCast(confSet, IMultilineHunt).MLHG.Loaded, AddressOf confSetMlhg_MemberDataLoaded
                                                    End If
                                                End Sub)
                    Else
                        confSet = New ConfiguredSetCS2100(detailRecordGuid, SetManagementDerived.ConfigurationType.ConfiguredSet)
                    End If
                Case Unique.DTO.Table.Switch.SwitchType.AVAYA
                    confSet = New ConfiguredSetAvaya(detailRecordGuid)
                Case Unique.DTO.Table.Switch.SwitchType.CS1000_M1
                    confSet = New ConfiguredSetCS1000(detailRecordGuid)
                Case Unique.DTO.Table.Switch.SwitchType.EWSD
                    If ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntMember OrElse
                        ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                        confSet = New ConfiguredSetEWSDMultiLineHunt(detailRecordGuid, ConfigType)
                    ElseIf ConfigType = SetManagementDerived.ConfigurationType.SpeedDialGroup Then
                        confSet = New ConfiguredSetEWSDSpeedDialGroup(detailRecordGuid)
                    Else
                        confSet = New ConfiguredSetEWSD(detailRecordGuid)
                    End If
                Case Unique.DTO.Table.Switch.SwitchType.HIPATH
                    If ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntMember OrElse
                        ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary Then
                        ' Unlike the EWSD hunt class, this constructor is not given ConfigType.
                        confSet = New ConfiguredSetHiPathMultiLineHunt(detailRecordGuid)
                    Else
                        confSet = New ConfiguredSetHiPath(detailRecordGuid)
                    End If
                Case Unique.DTO.Table.Switch.SwitchType.Lucent_5ESS
                    confSet = New ConfiguredSet5ESS(detailRecordGuid)
                Case Else
                    confSet = New ConfiguredSetDevice(detailRecordGuid, Unique.DTO.Table.Switch.SwitchType.Unknown, SetManagementDerived.ConfigurationType.ConfiguredSet)

            End Select
            ' Load outcomes come back through these events, so they must be attached before Load
            ' is called.
            AddHandler confSet.DeviceLoaded, AddressOf confSet_DeviceLoaded
            AddHandler confSet.ButtonsLoaded, AddressOf confSet_ButtonsLoaded
            AddHandler confSet.DeviceLoadFailed, AddressOf confSet_DeviceLoadFailed
            m_frmClosingMethods.Add(Sub()
                                        RemoveHandler confSet.DeviceLoaded, AddressOf confSet_DeviceLoaded
                                        RemoveHandler confSet.ButtonsLoaded, AddressOf confSet_ButtonsLoaded
                                        RemoveHandler confSet.DeviceLoadFailed, AddressOf confSet_DeviceLoadFailed
                                    End Sub)
            ' Marked before Load so code reacting to the load can tell an asynchronous load is in
            ' progress.
            m_isLoadingAsync = True
            'Handles load of the selected record...
            confSet.Load(Me._switchGuid, _LoadedFromConfiguredBaseSetView)
            Return True
        Finally
            sw.Stop()
            Debug.WriteLine("Elapsed Milliseconds: " & Convert.ToString(sw.ElapsedMilliseconds))
        End Try

    End Function

    ''' <summary>
    ''' Kept separately for the device grid and the button grid; both are disposed when the form
    ''' closes.
    ''' </summary>
    Private WithEvents ButtonCosCosNameCorCorNameSync As CosCosNameCorCorNameSynchronization
    Private WithEvents DeviceCosCosNameCorCorNameSync As CosCosNameCorCorNameSynchronization

    ''' <summary>
    ''' Stores the switch and configuration choices that LoadDetails and ChangeConfiguredSet read
    ''' later. m_configType is assigned directly, bypassing the ConfigType setter and its SetupPanes
    ''' call.
    ''' </summary>
    Public Sub New(p_basicActions As Unique.CAIRS.Common.ActionSetBase,
                   ByVal switchGuid As Guid,
                   ByVal switchType As Unique.DTO.Table.Switch.SwitchType,
                   ByVal configurationType As Common.Schema.SetManagementDerived.ConfigurationType,
                   Optional ByVal deleteFunction As DeleteRecordDelegate = Nothing,
                   Optional ByVal LoadedFromConfiguredBaseSetView As Boolean = False)
        MyBase.New(p_basicActions, deleteFunction, False)

        ' This call is required by the designer.
        InitializeComponent()
        FormLayoutVersion = 2 'Added for Conversion Layout

        ' The details grid is created and configured in code after InitializeComponent and fills
        ' its container.
        Me.amcDetails = New AddModifyDisplayControl
        ' 
        ' amcDetails
        ' 
        Me.amcDetails.BackColor = System.Drawing.Color.White
        Me.amcDetails.BannerImage = Nothing
        Me.amcDetails.BannerLabelText = Nothing
        Me.amcDetails.BannerVisible = False
        Me.amcDetails.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.amcDetails.Caption = Nothing
        Me.amcDetails.DefaultCustomDisplayDataset = Nothing
        Me.amcDetails.DontRetrieveDropDown = Nothing
        Me.amcDetails.IsValidateParticularFields = False
        Me.amcDetails.Location = New System.Drawing.Point(0, 18)
        Me.amcDetails.LstLimitFieldVisibility = Nothing
        Me.amcDetails.ModelState = Nothing
        Me.amcDetails.Name = "amcDetails"
        Me.amcDetails.ShowBannerCaption = False
        Me.amcDetails.ShowCaption = True
        Me.amcDetails.ShowCardView = True
        Me.amcDetails.ShowImageSelectorOnByteField = True
        Me.amcDetails.Dock = DockStyle.Fill
        Me.amcDetails.SuspendDisplayCustomizationChangeSaving = False
        Me.amcDetails.TabIndex = 0

        ' Add any initialization after the InitializeComponent() call.
        Me._switchGuid = switchGuid
        Me._switchType = switchType
        Me._LoadedFromConfiguredBaseSetView = LoadedFromConfiguredBaseSetView
        Me.m_configType = configurationType
    End Sub

#Region "Form Editing"
    ''' <summary>
    ''' Detaches handlers and disposes the set only when m_isLoaded is set. Child controls are
    ''' disposed and the form leaves its MDI parent in every case. Errors are shown with no owner
    ''' window, since this form is going away.
    ''' </summary>
    Private Sub FrmConfSetDetailsNew_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            If m_isLoaded Then

                ''Facilities Control
                If FacilitiesConnectivityControl1 IsNot Nothing Then
                    If FacilitiesConnectivityControl1.AmcDetailsDataSet IsNot Nothing Then
                        ' These table events were hooked on the facilities control's own datasets,
                        ' so each one is detached only if its dataset exists.
                        RemoveHandler FacilitiesConnectivityControl1.AmcDetailsDataSet.Tables("Connectivity").ColumnChanged, AddressOf ConnectivityPathColumnChangedInConnectivityControl
                    End If
                    If FacilitiesConnectivityControl1.CrossConnectDataSet IsNot Nothing Then
                        RemoveHandler FacilitiesConnectivityControl1.CrossConnectDataSet.Tables("ConnectivityPathList").ColumnChanged, AddressOf ConnectivityPathColumnChangedInConnectivityControl
                    End If

                    RemoveHandler FacilitiesConnectivityControl1.BeforePortChanged, AddressOf FacilitiesConnectivityControl1_BeforePortChanged
                End If

                'PreCosSync
                If DeviceCosCosNameCorCorNameSync IsNot Nothing Then
                    DeviceCosCosNameCorCorNameSync.Dispose()
                End If

                If ButtonCosCosNameCorCorNameSync IsNot Nothing Then
                    ButtonCosCosNameCorCorNameSync.Dispose()
                End If

                If amcDetails IsNot Nothing Then
                    If amcDetails.TheGrid IsNot Nothing Then RemoveHandler amcDetails.TheGrid.DoubleClickCell, AddressOf FeatureCellDoubleClicked
                    RemoveHandler amcDetails.CustomColumnErrorHandler, AddressOf HandleInvalidValueEntered

                End If

                If buttonProps IsNot Nothing Then
                    If buttonProps.amcDisplay.TheGrid IsNot Nothing Then RemoveHandler buttonProps.amcDisplay.TheGrid.DoubleClickCell, AddressOf FeatureCellDoubleClicked
                    RemoveHandler buttonProps.amcDisplay.CustomColumnErrorHandler, AddressOf HandleInvalidValueEntered
                End If

                ' Runs while confSet is still the live object, before it is disposed below.
                RemoveConfiguredSetHandles()

                If confSet IsNot Nothing Then
                    RemoveHandler confSet.ButtonsLoaded, AddressOf confSet_ButtonsLoaded
                    RemoveHandler confSet.DeviceLoaded, AddressOf confSet_DeviceLoaded
                    RemoveHandler confSet.DeviceLoadFailed, AddressOf confSet_DeviceLoadFailed
                    confSet.Dispose()
                End If

                EventHelper.RemoveAllEventHandlers(Me)

            End If
            ' ToList takes a snapshot, because disposing a control removes it from Me.Controls and
            ' would disturb a live enumeration.
            For Each ctrl As Control In Me.Controls.OfType(Of Control)().ToList()
                EventHelper.RemoveAllEventHandlers(ctrl)
                ctrl.Dispose()
            Next
            Me.MdiParent = Nothing
            RemoveHandler Me.FormClosed, AddressOf FrmConfSetDetailsNew_FormClosed
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Setting this re-runs SetupPanes, so a new configuration type immediately changes which panes
    ''' are laid out.
    ''' </summary>
    Friend Property ConfigType As Common.Schema.SetManagementDerived.ConfigurationType
        Get
            Return m_configType
        End Get
        Set(value As Common.Schema.SetManagementDerived.ConfigurationType)
            m_configType = value
            Me.SetupPanes()
        End Set
    End Property

    Private Sub deviceDispPanel_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles deviceDispPanel.Scroll
        SetManagementInterface1.Focus()
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' The pane to re-show is chosen from the string key for the set's configuration type; keys
        ' other than these two show neither.
        Select Case SetupPanesGetConfigKey(confSet.ConfigurationType)
            Case "MultilineHunt"
                ShowHuntPane()
            Case "SpeedDialGroup"
                ShowSpeedDialGroup()
        End Select
        ' Asks the controller to release the set's reserved assignment. The request is sent
        ' asynchronously, so closing does not wait for it.
        Dim modelState = New ModelState("Maintenance.RemoveFromReserve")
        modelState.HashTable("AssignmentGUID") = confSet.AssignmentGuid
        WinController.TransferControlAsync(modelState, Nothing)
        MyBase.OnFormClosing(e)
    End Sub

    ''' <summary>
    ''' A change to the port or the directory number changes what identifies the device, so either
    ''' one triggers an identifier refresh; other columns do not.
    ''' </summary>
    Private Sub FrmConfSetDetailsNew_GridAfterCellUpdate(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles Me.GridAfterCellUpdate
        Dim callUpdateIdentifier As Boolean = False
        Select Case e.Cell.Column.Key
            Case Common.Schema.SetMain.Fields.PortGUID.ToString()
                callUpdateIdentifier = True
            Case Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString()
                callUpdateIdentifier = True
        End Select
        If callUpdateIdentifier Then
            UpdateSetDeviceIdentifier(False)
        End If
    End Sub
#End Region

End Class
