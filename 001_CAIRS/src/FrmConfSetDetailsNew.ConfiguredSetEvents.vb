' Builds and keeps in step the panes of the configured-set details window as the set object
' confSet raises its load, site, script and delete events. A device load fills the device grid and
' dock state, a buttons load builds the button properties pane and copies in work-order values,
' and the hunt-group and speed-dial events fill their own panels. Each grid handler added here
' gets a matching removal action queued in m_frmClosingMethods, so it can be detached when the
' form closes. A site change passes the new site GUID to the side panes and may ask the
' controller, asynchronously, whether the switch fits that site; the answer arrives in
' confSetSiteChangedCompleted. Saving checks and saves confSet, then the connectivity, account and
' equipment panes, then rebuilds the grids; deleting removes the set and then marks its
' connectivity rows deleted.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Common = Unique.CAIRS.Common

Partial Public Class FrmConfSetDetailsNew
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Closes the hosting window after a failed device load. The save-changes prompt is turned off
    ''' only when the parent is a FrmGenericEditMain, but ParentForm is closed in either case.
    ''' </summary>
    Private Sub confSet_DeviceLoadFailed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim parentFrmGenericEditMain = TryCast(ParentForm, FrmGenericEditMain)
        If parentFrmGenericEditMain IsNot Nothing Then
            'Specifically on a failed load, there's no changes, thus we don't need to prompt the user
            parentFrmGenericEditMain.doesSaveChangesPrompt = False
        End If
        ParentForm.Close()
    End Sub

    ''' <summary>
    ''' Finishes the window once the device data is in. ConfigurationType is assigned first because
    ''' the connectivity check further down reads it back from confSet.
    ''' </summary>
    Private Sub confSet_DeviceLoaded(ByVal s As Object, ByVal e As System.EventArgs)
        confSet.ConfigurationType = ConfigType
        ' The stopwatch only feeds the load-time line written to debug output.
        Dim timer As New System.Diagnostics.Stopwatch
        timer.Start()
        confSetInitDeviceAmc()
        MdiContainer.DataFillManageFocusChange(Me, New Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs(amcDetails, True))
        ' The panel is expected to hold a child here. It is disposed and replaced only when it is
        ' not already amcDetails, so the grid about to be shown is never disposed.
        If detailsPanel.Controls(0) IsNot amcDetails Then
            DisposePanelChild(detailsPanel)
            detailsPanel.Controls.Add(amcDetails)
        End If

        ' Both load handlers are detached after the first successful load, so neither runs again
        ' for this form.
        RemoveHandler confSet.DeviceLoaded, AddressOf confSet_DeviceLoaded
        RemoveHandler confSet.DeviceLoadFailed, AddressOf confSet_DeviceLoadFailed
        ' The persisted setting makes the first-ever open close the device image pane and record
        ' that it did so. On later opens the image is requested only if the user left the pane
        ' open. For example, the first open closes the pane and leaves ShouldLoadImage alone; a
        ' later open with the pane showing sets ShouldLoadImage to True.
        If My.Settings.ConfSetImgHiddenFstTime = False Then
            UltraDockManager1.PaneFromControl(deviceDispPanel).Close()
            My.Settings.ConfSetImgHiddenFstTime = True
            My.Settings.Save()
        Else
            If UltraDockManager1.PaneFromControl(deviceDispPanel).Closed = False Then
                confSet.ShouldLoadImage = True
            End If
        End If
        ' Connectivity is loaded for every configuration type except a plain ConfiguredSet.
        If confSet.ConfigurationType <> Common.Schema.SetManagementDerived.ConfigurationType.ConfiguredSet Then
            LoadConnectivity()

        End If
        AddConfiguredSetHandles()


        ' The double-click handler is paired with a removal action, so it is detached when the
        ' closing actions run.
        AddHandler amcDetails.TheGrid.DoubleClickCell, AddressOf FeatureCellDoubleClicked


        m_frmClosingMethods.Add(New Action(
                                    Sub()
                                        RemoveHandler amcDetails.TheGrid.DoubleClickCell, AddressOf FeatureCellDoubleClicked
                                    End Sub))


        timer.Stop()
        Debug.WriteLine("details loaded: " & Convert.ToString(timer.ElapsedMilliseconds))
        ' The columns that get custom error handling are also excluded from drop-down retrieval.
        ' GetColumnsWithCustomErrorHandling is called once for each property, and the second
        ' result is turned into a List(Of String).
        amcDetails.CustomColumnErrorCollection = confSet.GetColumnsWithCustomErrorHandling()
        amcDetails.DontRetrieveDropDown = confSet.GetColumnsWithCustomErrorHandling().Cast(Of String)().ToList()
        AddHandler amcDetails.CustomColumnErrorHandler, AddressOf HandleInvalidValueEntered
        m_frmClosingMethods.Add(New Action(
                                    Sub()
                                        RemoveHandler amcDetails.CustomColumnErrorHandler, AddressOf HandleInvalidValueEntered
                                    End Sub))
        ' With no MDI container, everything below is skipped: the COS/COR sync, the number
        ' drop-down, the port status, the switch default, the AfterDataLoadedAsync event and the
        ' m_isLoaded flag.
        If MdiContainer Is Nothing Then Exit Sub
        MdiContainer.UpdateScriptStatus()


        ' The device grid's COS/COR sync is keyed by field names taken from the button schema, the
        ' same four used for the button grid in confSet_ButtonsLoaded.
        DeviceCosCosNameCorCorNameSync = New CosCosNameCorCorNameSynchronization(amcDetails, confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.ClassOfServiceGUID, False), confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.ClassOfRestrictionGUID, False), confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.COSNameGUID, False), confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.CORNameGUID, False))
        ' The device grid passes -1 as the key, while the button grid passes confSet.PrimaryKey.
        LoadNumberDropDown(amcDetails, -1)

        MdiContainer.UpdateRibbon()
        ' Port status is refreshed only when the first ConfiguredSetDevice row carries a non-empty
        ' PortGUID.
        If GuidHelper.ObjectToGuid(confSet.SetRecord.Tables("ConfiguredSetDevice").Rows(0)(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID.ToString)) <> Guid.Empty Then
            MdiContainer.UpdatePortStatus(GuidHelper.ObjectToGuid(confSet.SetRecord.Tables("ConfiguredSetDevice").Rows(0)(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID.ToString)))
        End If

        ' A new set opened with a preset _switchGuid gets that switch written into its device row.
        If (confSet.IsNew AndAlso _switchGuid <> Guid.Empty) Then confSet.SetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, _switchGuid, True)

        ' m_isLoaded is set last, so code that checks it sees True only after every step above,
        ' including the AfterDataLoadedAsync notification, has run.
        OnAfterDataLoadedAsync(New AfterDataLoadedAsyncEventArgs() With {
                .Successful = True,
                .ModelState = m_modelState
                })
        m_isLoaded = True
    End Sub
    ''' <summary>
    ''' Cancels activation of the switch, site or number cell once the equipment/services, account
    ''' or customer-code pane holds unsaved changes. The notification window is created and shown
    ''' only while m_frmShowError is Nothing; once it is set, later attempts are cancelled without a
    ''' new message.
    ''' </summary>
    Private Sub amcDetails_GridBeforeCellActivate(ByVal sender As Object, ByVal e As CancelableCellEventArgs) _
        Handles amcDetails.GridBeforeCellActivate
        If e.Cell.Column.Key = Common.Schema.SetMain.Fields.SwitchGUID.ToString OrElse e.Cell.Column.Key = Common.Schema.SetMain.Fields.SiteGUID.ToString OrElse e.Cell.Column.Key = Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString Then
            If EquipmentServicesHasChanges() OrElse AccountManagementHasChanges() OrElse CustomerCodeHasChanges() Then

                If m_frmShowError Is Nothing Then
                    m_frmShowError = New FrmCoreProgressNotification()
                    m_frmShowError.ShowMessage(
                           "Cannot edit switch, site, or number after editing 'Account' or 'Equipment/Services'.",
                           "Record must be saved")
                    m_frmShowError.Show()
                End If
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the button properties pane when the buttons finish loading. The pane starts disabled
    ''' and takes the whole panel, disposing whatever child the panel held.
    ''' </summary>
    Private Sub confSet_ButtonsLoaded(ByVal s As Object, ByVal e As System.EventArgs)
        buttonProps = New ButtonPropertiesDisplayNew
        buttonProps.BackColor = System.Drawing.Color.White
        buttonProps.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        buttonProps.Enabled = False
        buttonProps.Location = New System.Drawing.Point(0, 18)
        buttonProps.Name = "buttonProps"
        buttonProps.Dock = DockStyle.Fill
        buttonProps.TabIndex = 1
        buttonProps.Initialize(confSet)
        ' The Features cells are multiline and select on click; double-clicking one reaches
        ' FeatureCellDoubleClicked, which is attached further down.
        With buttonProps.amcDisplay.TheGrid.DisplayLayout.Bands(0).Columns("Features")
            .CellMultiLine = Infragistics.Win.DefaultableBoolean.True
            .CellClickAction = CellClickAction.CellSelect
        End With
        SetDeviceViewableFields(True)
        buttonProps.SetButtonsViewableFields(True)
        DisposePanelChild(btnPanel)
        btnPanel.Controls.Add(buttonProps)


        ' The site GUID is read from the first row of the first table in the device table's
        ' DataSet, before the account and equipment panes are loaded.
        m_SiteGUID = GuidHelper.ObjectToGuid(confSet.DeviceTbl.DataSet.Tables(0).Rows(0)("SiteGUID"))

        LoadAccountManagementForCallNumber()

        LoadEquipmentOrServicesControl()

        buttonProps.amcDisplay.CustomColumnErrorCollection = confSet.GetColumnsWithCustomErrorHandling()
        buttonProps.amcDisplay.DontRetrieveDropDown = confSet.GetColumnsWithCustomErrorHandling().Cast(Of String)().ToList()
        AddHandler buttonProps.amcDisplay.CustomColumnErrorHandler, AddressOf HandleInvalidValueEntered
        m_frmClosingMethods.Add(New Action(
                                    Sub()
                                        RemoveHandler buttonProps.amcDisplay.CustomColumnErrorHandler, AddressOf HandleInvalidValueEntered
                                    End Sub))


        ButtonCosCosNameCorCorNameSync = New CosCosNameCorCorNameSynchronization(buttonProps.amcDisplay, confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.ClassOfServiceGUID, False), confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.ClassOfRestrictionGUID, False), confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.COSNameGUID, False), confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.CORNameGUID, False))
        ' The button grid's number drop-down is keyed by the set's primary key, unlike the -1 used
        ' for the device grid.
        LoadNumberDropDown(buttonProps.amcDisplay, confSet.PrimaryKey)


        AddHandler buttonProps.amcDisplay.TheGrid.DoubleClickCell, AddressOf FeatureCellDoubleClicked

        m_frmClosingMethods.Add(New Action(
                                    Sub()
                                        RemoveHandler buttonProps.amcDisplay.TheGrid.DoubleClickCell, AddressOf FeatureCellDoubleClicked
                                    End Sub))


        UpdateNumberFormInCaption()
        ' The work order GUID and number are copied into the device model state's hash table only
        ' when the container has a work order.
        If (MdiContainer.WorkOrderGUID <> Guid.Empty) Then
            confSet.DeviceModelState.HashTable("WorkOrderGUID") = MdiContainer.WorkOrderGUID
            confSet.DeviceModelState.HashTable("WorkOrderNumber") = MdiContainer.WorkOrderNumber

        End If

        ' For a new set with work-order info, the site is written as given. The switch,
        ' organization and subscriber go through FillGuidValueFromOrderInfo, which skips empty
        ' values.
        If (MdiContainer.WorkOrderInfo IsNot Nothing AndAlso confSet.IsNew) Then
            confSet.SetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SiteGUID, MdiContainer.WorkOrderInfo.SiteGUID, False)

            FillGuidValueFromOrderInfo(Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, MdiContainer.WorkOrderInfo.SwitchGUID)
            FillGuidValueFromOrderInfo(Common.Schema.View.ConfiguredSetDevice.Fields.OrganizationGUID, MdiContainer.WorkOrderInfo.OrganizationGUID)
            FillGuidValueFromOrderInfo(Common.Schema.View.ConfiguredSetDevice.Fields.SubscriberGUID, MdiContainer.WorkOrderInfo.SubscriberGUID)
        End If


        ' Autofill from the work package runs only for new sets. The package GUID and the whole
        ' info object are stored in the hash table only when the package GUID is not empty.
        If (MdiContainer.WorkOrderInfo IsNot Nothing) Then
            amcDetails.WorkOrderInfo = MdiContainer.WorkOrderInfo
            If (confSet.IsNew) Then amcDetails.AutofillFieldsFromWorkPackage()


            If (MdiContainer.WorkOrderInfo.PackageGUID <> Guid.Empty) Then
                confSet.DeviceModelState.HashTable("WorkOrder_PackageGUID") = MdiContainer.WorkOrderInfo.PackageGUID
                confSet.DeviceModelState.HashTable("WorkOrder_Info") = MdiContainer.WorkOrderInfo
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the field's drop-down before setting the value, so the grid's list is in place for the
    ''' GUID being written. A value that GuidHelper reports as empty leaves the field untouched.
    ''' </summary>
    Private Sub FillGuidValueFromOrderInfo(ByVal fieldInSet As Common.Schema.View.ConfiguredSetDevice.Fields, ByVal guidInOrderInfo As Guid?)
        If Not GuidHelper.IsGuidValueEmpty(guidInOrderInfo) Then
            amcDetails.LoadDropDown(confSet.ConfSetDeviceSchema.Fn(fieldInSet, False), False)
            confSet.SetDeviceValue(fieldInSet, guidInOrderInfo, False)
        End If
    End Sub


    ''' <summary>
    ''' After a new script loads, the Value column of every SwitchScriptParameter row is filled from
    ''' the connectivity data set through SwitchArgumentIndex, looked up by ParameterName and
    ''' ParameterIOR at index 0 with the current row version. This happens only when the
    ''' connectivity pane and its data set exist.
    ''' </summary>
    Private Sub confSet_NewScriptLoaded(ByVal s As Object, ByVal e As ScriptLoadedEventArgs)
        If (FacilitiesConnectivityControl1 IsNot Nothing) AndAlso (FacilitiesConnectivityControl1.AmcDetailsDataSet IsNot Nothing) Then

            Dim scriptParameterSchema As New Common.Schema.SwitchScriptParameter()
            Dim FncParams = From par As DataRow In confSet.Scripts.Tables(scriptParameterSchema.TableName).Select()

            Dim switchArgMap As New SwitchArgumentIndex(FacilitiesConnectivityControl1.AmcDetailsDataSet)
            For Each row As DataRow In FncParams
                Dim switchGuid As String = Convert.ToString(row(scriptParameterSchema.Fn(Common.Schema.SwitchScriptParameter.Fields.ParameterName, False)))
                Dim switchArg As String = Convert.ToString(row(scriptParameterSchema.Fn(Common.Schema.SwitchScriptParameter.Fields.ParameterIOR, False)))
                row("Value") = switchArgMap.GetValue(switchGuid, switchArg, 0, DataRowVersion.Current)
            Next
        End If

        ' The script status is refreshed whether or not parameters were filled, but only when
        ' there is a container.
        If MdiContainer Is Nothing Then
            Exit Sub
        End If

        MdiContainer.UpdateScriptStatus()
    End Sub


    ''' <summary>
    ''' Callback for the switch-to-site check started in confSet_SiteChanged. For a set that is not
    ''' a plain ConfiguredSet, an exception puts an error on SwitchGUID and returns early, so the
    ''' number and port drop-downs are not reloaded. For a plain ConfiguredSet, any switch error is
    ''' cleared instead.
    ''' </summary>
    Private Sub confSetSiteChangedCompleted(s As Object, e As Unique.Utilities.ModelState)
        If confSet.ConfigurationType <> Common.Schema.SetManagementDerived.ConfigurationType.ConfiguredSet Then
            If e.Exception IsNot Nothing Then
                confSet.DeviceRow.SetColumnError(confSet.ConfSetDeviceSchema.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, False), "An error occurred while trying to validate this switch's association to this site")
                Return
            End If

            Dim ddSet = e.GetValueFromHash(Of DataTable)("DropDownSet")
            ' The current switch GUID is looked up as ValueKEY in the returned DropDownSet. A GUID
            ' X becomes the filter ValueKEY='X', and one or more matches means the switch is
            ' listed for the new site, so its cell drop-down is reloaded.
            If ddSet.Select($"ValueKEY='{confSet.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current)}'").Length > 0 Then

                amcDetails.LoadDropDown(amcDetails.TheGrid.Rows(0).Cells(Common.Schema.SetMain.Fields.SwitchGUID.ToString), False)

            End If
        Else
            confSet.DeviceRow.SetColumnError(confSet.ConfSetDeviceSchema.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, False), String.Empty)
        End If
        LoadNumberDropDown(amcDetails, confSet.PrimaryKey)

        LoadPortDropDown(amcDetails)
    End Sub

    ''' <summary>
    ''' Sends the new site to every loaded pane, then asks the controller whether the current switch
    ''' belongs to that site.
    ''' </summary>
    Private Sub confSet_SiteChanged(ByVal s As Object, ByVal e As System.EventArgs)
        Dim siteGuid = GuidHelper.ObjectToGuid(confSet.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SiteGUID, DataRowVersion.Current))

        FacilitiesConnectivityControl1?.RelatedSiteChanged(siteGuid, True)
        m_SiteGUID = siteGuid
        ' The account pane gets the site only when enhanced customer codes are off and the pane is
        ' loaded. The equipment pane gets it whenever it is loaded.
        If (Not UseEnhancedCustomerCodes) Then
            If (IsAccountManagementControlLoaded) Then
                AccountManagementControl.SetSiteGUID(m_SiteGUID)
            End If
        End If
        If (IsEquipmentOrServicesControlLoaded) Then
            EquipmentOrServicesControl1.SetSiteGUID(m_SiteGUID)
        End If


        ' The check is sent only when both site and switch are non-empty. Otherwise no callback
        ' follows, and the number and port drop-downs are not reloaded from here.
        If (Not (GuidHelper.IsGuidValueEmpty(confSet.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SiteGUID, DataRowVersion.Current))) AndAlso Not (GuidHelper.IsGuidValueEmpty(confSet.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current)))) Then
            ' The request asks for the SwitchGUID drop-down list of the SetMain schema, filtered
            ' by the new site GUID.
            Dim ms As New Unique.Utilities.ModelState("DropDownList.LIST")
            ms.HashTable.Add("Field_Name", Common.Schema.SetMain.Fields.SwitchGUID.ToString)
            ms.HashTable.Add("SchemaName", "SetMain")
            ms.HashTable.Add(Common.Schema.SetMain.Fields.SiteGUID.ToString, confSet.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SiteGUID, DataRowVersion.Current))
            WinController.TransferControlAsync(ms, AddressOf confSetSiteChangedCompleted)

        End If
    End Sub
    ''' <summary>
    ''' Acts only on the Features column. The button grid uses the selected appearance's number,
    ''' type and channel. The device grid uses the primary key, the Standard type, channel 0 and a
    ''' non-default flag.
    ''' </summary>
    Private Sub FeatureCellDoubleClicked(s As Object, e As DoubleClickCellEventArgs)
        If e.Cell.Column.Key <> "Features" Then Exit Sub
        Dim buttonNum As Integer
        Dim bType As Unique.DTO.Table.SetTypeButton.ButtonType
        Dim btnChnl As Integer
        Dim isDefault As Boolean = False

        If (s Is buttonProps.amcDisplay.TheGrid) Then
            buttonNum = confSet.SelectedAppearance.ButtonNumber
            bType = confSet.SelectedAppearance.ButtonType
            btnChnl = confSet.SelectedAppearance.ButtonChannel
            ' Any non-zero IsDefault value counts as default.
            isDefault = CInt(confSet.GetButtonValue(Common.Schema.View.ConfiguredSetButton.Fields.IsDefault, buttonNum, bType, btnChnl, DataRowVersion.Current)) <> 0
        Else
            buttonNum = confSet.PrimaryKey
            bType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard
            btnChnl = 0
        End If


        ' Channel 1 is never handled; only the button grid can yield it, because the device grid
        ' always uses channel 0.
        If btnChnl = 1 Then
            Exit Sub
        End If

        ' The feature-key-map check applies only to clicks in the button grid.
        If s Is buttonProps.amcDisplay.TheGrid AndAlso (confSet.IsFkmFeature(buttonNum, bType)) Then
            DisplayMessage.Show("Feature buttons that are members of feature key maps cannot be modified individually.", "Feature Key Map", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        confSet.HandleFeatureCellClicked(buttonNum, bType, isDefault)
    End Sub

    ''' <summary>
    ''' Builds the multi-line hunt group display once its members are loaded, and removes the
    ''' preload message label before putting the display into the panel.
    ''' </summary>
    Private Sub confSetMlhg_MemberDataLoaded(ByVal s As Object, ByVal e As System.EventArgs)
        amcMultiHunt = New AddModifyDisplayControl
        amcMultiHunt.BackColor = System.Drawing.Color.White
        amcMultiHunt.BannerImage = Nothing
        amcMultiHunt.BannerLabelText = Nothing
        amcMultiHunt.BannerVisible = False
        amcMultiHunt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        amcMultiHunt.Caption = Nothing
        amcMultiHunt.DefaultCustomDisplayDataset = Nothing
        amcMultiHunt.DontRetrieveDropDown = Nothing
        amcMultiHunt.IsValidateParticularFields = False
        amcMultiHunt.Location = New System.Drawing.Point(0, 18)
        amcMultiHunt.LstLimitFieldVisibility = Nothing
        amcMultiHunt.ModelState = Nothing
        amcMultiHunt.Name = "amcMultiHunt"
        amcMultiHunt.ShowBannerCaption = False
        amcMultiHunt.ShowCaption = True
        amcMultiHunt.ShowCardView = True
        amcMultiHunt.ShowImageSelectorOnByteField = True
        amcMultiHunt.Size = New System.Drawing.Size(612, 186)
        amcMultiHunt.SuspendDisplayCustomizationChangeSaving = False
        amcMultiHunt.Dock = DockStyle.Fill


        ' DirectCast needs confSet to implement IMultilineHunt; if it does not, the cast throws
        ' InvalidCastException.
        amcMultiHunt.Initialize(DirectCast(confSet, IMultilineHunt).MLHG.ModelState, 0, Nothing)

        If lblHuntPreLoadMessage IsNot Nothing Then
            lblHuntPreLoadMessage.Dispose()
        End If
        DisposePanelChild(mhgPanel)
        mhgPanel.Controls.Add(amcMultiHunt)
    End Sub

    Private Sub confSetSpd_GroupLoaded(ByVal s As Object, ByVal e As System.EventArgs)
        amcSpeedDialGroup = New AddModifyDisplayControl
        amcSpeedDialGroup.BackColor = System.Drawing.Color.White
        amcSpeedDialGroup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        amcSpeedDialGroup.Location = New System.Drawing.Point(0, 18)
        amcSpeedDialGroup.Name = "amcSpeedDialGroup"
        amcSpeedDialGroup.Dock = DockStyle.Fill
        amcSpeedDialGroup.TabIndex = 1


        ' As with the hunt group, confSet must implement ISpeedDialGroup for the cast to succeed.
        amcSpeedDialGroup.Initialize(DirectCast(confSet, ISpeedDialGroup).SPD.GroupMs, 0, Nothing)
        DisposePanelChild(spdGrpPanel)
        spdGrpPanel.Controls.Add(amcSpeedDialGroup)
    End Sub

    ''' <summary>
    ''' The member display goes into the panel before its grid is filled from the speed-dial
    ''' members, and its delete handler is paired with a removal action.
    ''' </summary>
    Private Sub confSetSpd_MembersLoaded(ByVal s As Object, ByVal e As System.EventArgs)
        SpdMembers = New SpeedDialMemberDisplay
        SpdMembers.Location = New System.Drawing.Point(0, 18)
        SpdMembers.Name = "SpdMembers"
        SpdMembers.Dock = DockStyle.Fill
        Dim spd = DirectCast(confSet, ISpeedDialGroup).SPD

        DisposePanelChild(spdPanel)
        spdPanel.Controls.Add(SpdMembers)
        SpdMembers.LoadGrid(spd.Members)
        AddHandler SpdMembers.BeforeRowsDeleted, AddressOf SpdMembers_BeforeRowsDeleted
        m_frmClosingMethods.Add(New Action(
                                    Sub()
                                        RemoveHandler SpdMembers.BeforeRowsDeleted, AddressOf SpdMembers_BeforeRowsDeleted
                                    End Sub))
    End Sub
    ''' <summary>
    ''' The grid's own row deletion is always cancelled and its prompt suppressed. On Yes, only the
    ''' member in the first selected row is removed, by its GUID, through SPD.DeleteMember.
    ''' </summary>
    Private Sub SpdMembers_BeforeRowsDeleted(ByVal s As Object, ByVal e As BeforeRowsDeletedEventArgs)

        e.Cancel = True
        e.DisplayPromptMsg = False
        If DisplayMessage.Show("You have selected one row for deletion." & vbNewLine & "Choose Yes to delete the row or No to exit.", "Delete Row", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes Then
            Dim iSpd As ISpeedDialGroup = confSet

            Dim SelectedMemberGuid As Guid = CType(SpdMembers.Selected.Rows(0).Cells(iSpd.SPD.SpdMemSchema.Fn(Common.Schema.SpeedDialGroupMember.Fields.GUID, False)).Value, Guid)
            iSpd.SPD.DeleteMember(SelectedMemberGuid)

        End If
    End Sub
    ''' <summary>
    ''' The window title becomes the translated number of the set's primary standard button on
    ''' channel 0.
    ''' </summary>
    Private Sub UpdateNumberFormInCaption()
        MdiContainer.Text = confSet.GetButtonValueTranslated(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, confSet.PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
    End Sub

    ''' <summary>
    ''' The set saves itself: its own check, then its Save (each set type's, which sends its hunt
    ''' group or speed dial group after the set's rows and ends the set's new state), then the
    ''' connectivity, account and equipment panes, then SaveDetails_AfterSave.
    ''' </summary>
    Public Overrides Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        ' With manageErrorsInternally False, exceptions are rethrown. Otherwise they are shown in
        ' an error form and False is returned. When nothing needs saving, control goes straight to
        ' SaveDetails_AfterSave.
        Try
            If SaveDetails_NeedToSave() Then
                Dim errors As ConfiguredSetDevice.HasErrorInfo = confSet.HasErrors
                ' Validation errors stop the save before any data is written.
                If errors IsNot Nothing AndAlso errors.HasErrors Then
                    DisplayMessage.ShowMessage(Me, errors.CreateErrorText(), My.Resources.Messages.ErrorMessageTitle, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Exclamation)
                    Return False
                End If
                ' The set is saved before the panes. If a pane save fails, the method returns
                ' False after the set is already saved, and SaveDetails_AfterSave is skipped.
                confSet.Save()
                ' Only a window whose connectivity pane was loaded (not a plain set's) saves it.
                If FacilitiesConnectivityControl1 IsNot Nothing AndAlso Not SaveConnectivity() Then Return False
                If Not SaveAccountManagement() Then Return False
                If Not SaveEquipmentServices() Then Return False
            End If
            Return SaveDetails_AfterSave()
        Catch ex As Exception
            If Not manageErrorsInternally Then Throw
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the device grid and the button pane from the saved set. The number drop-down is
    ''' keyed by the selected appearance's button number, or by the primary key when no appearance
    ''' is selected.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        confSetInitDeviceAmc()
        buttonProps.Initialize(confSet)
        LoadNumberDropDown(buttonProps.amcDisplay,
                           If(confSet.SelectedAppearance Is Nothing, confSet.PrimaryKey, confSet.SelectedAppearance.ButtonNumber))
        Return MyBase.SaveDetails_AfterSave()
    End Function

    ''' <summary>
    ''' When VerifyDelete declines, False is returned and the set is not touched. Connectivity
    ''' cleanup runs only after confSet.Delete succeeds.
    ''' </summary>
    Public Overrides Function DeleteRecord() As Boolean
        If VerifyDelete() Then
            Dim isDeleted = confSet.Delete(ConfiguredSetDevice.ActionProcessing.All, True)
            If isDeleted Then
                DoDeleteAction_Connectivity()
            End If
            Return isDeleted
        End If

        Return False
    End Function

    ''' <summary>
    ''' When the script status comes back Failed, Yes carries on with the delete; No removes the
    ''' failed script and cancels the delete.
    ''' </summary>
    Private Sub confSet_DeleteScriptsLoaded(ByVal s As Object, ByVal e As DeleteScriptsLoadedEventArgs)
        MdiContainer.Go(False, True)
        If (MdiContainer._scriptStatus = FrmSwitchScriptDialog.ScriptStatus.Failed) Then
            Dim PreDeleteScriptRes As MsgBoxResult = MsgBox("Script Failed, Continue with Delete? (Answering 'No' will remove the failed script)", MsgBoxStyle.YesNo)
            If (PreDeleteScriptRes = MsgBoxResult.Yes) Then
            ElseIf (PreDeleteScriptRes = MsgBoxResult.No) Then
                MdiContainer.CleanFailedDeleteScript()
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works on a copy of the connectivity data set, first filling in drop-down values that are
    ''' present only in the grid. Then every row is deleted in each table whose name does not start
    ''' with the prefix DropDownTableName returns for an empty argument. Merging the copy into
    ''' SetRecord carries those deletions into the set record.
    ''' </summary>
    Private Sub DoDeleteAction_Connectivity()
        If FacilitiesConnectivityControl1 IsNot Nothing Then
            Dim newDataSet = FacilitiesConnectivityControl1.AmcDetailsDataSet.Copy()

            ControlUtilities.WinGridUtility.UltraGridHelper.PopulateMissingDropDownValuesFromUltraGridToDataSet(newDataSet, FacilitiesConnectivityControl1.uGrid)


            For Each mTable As DataTable In newDataSet.Tables
                If Not mTable.TableName.StartsWith(Common.Display.Properties.DropDownTableName(String.Empty)) Then
                    ' Rows are deleted from the end, because deleting an added row removes it from
                    ' the collection, and walking forward would then skip rows.
                    For mRowCount As Integer = mTable.Rows.Count() - 1 To 0 Step -1
                        mTable.Rows(mRowCount).Delete()
                    Next
                End If
            Next
            confSet.SetRecord.Merge(newDataSet)
        End If
    End Sub

    ''' <summary>
    ''' Before a default GUID from a script is applied, the field's drop-down is loaded on the grid
    ''' that owns the display table. Any table other than the device grid's is treated as the button
    ''' pane's, and fields with no matching column are skipped.
    ''' </summary>
    Private Sub confSet_BeforeLoadDefaultGuidFromScript(ByVal s As Object, ByVal e As BeforeLoadDefaultGuidFromScriptEventArgs)
        If e.DisplayTbl Is amcDetails.DisplayTable Then
            If amcDetails.TheGrid.Rows.Band.Columns.Exists(e.FieldName) Then
                amcDetails.LoadDropDown(e.FieldName, False)
            End If
        Else
            If buttonProps.amcDisplay.TheGrid.Rows.Band.Columns.Exists(e.FieldName) Then
                buttonProps.amcDisplay.LoadDropDown(e.FieldName, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' A delete started by the set itself turns off the save-changes prompt before the container
    ''' deletes.
    ''' </summary>
    Private Sub confSet_IndirectDeleteRequested(ByVal s As Object, ByVal e As EventArgs)
        MdiContainer.doesSaveChangesPrompt = False
        MdiContainer.Delete()
    End Sub


End Class
