' This part of the configured-set editor form decides which docked panes are visible for the kind
' of set being edited, reacts when the set's switch type changes, limits which device fields the
' property pane shows, and builds the objects the form exports. SetupPanes turns the configuration
' type into a layout key and shows or hides each pane group for that key. It keeps the dock
' manager and key on the form, so a later opening for a different kind of set reapplies the
' default layout and runs the setup again. The full export adds the device properties, then button
' data chosen by set category, then connectivity, equipment and accounting grids. The summary
' export builds a reduced one-row device table whose columns take their metadata from the button
' or device schema through TransferPropertiesToColumn. confSetInitDeviceAmc must initialise
' amcDetails before SetDeviceViewableFields runs, because that method does nothing while
' amcDetails.ModelState is Nothing.
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.SetManagementDerived
Imports Unique.CAIRS.Common.Schema.View
Imports Infragistics.Win.UltraWinDock

Partial Public Class FrmConfSetDetailsNew
    Inherits FrmGenericEditDetails

#Region " Properties Area "

#End Region

#Region " Control Visibility "
    ''' <summary>
    ''' For multiline hunt primaries and members, while the preload label still exists, only the
    ''' three listed switch types are accepted. Any other switch type puts an error on the Members
    ''' column and returns at once, so the switch fields keep their old values and
    ''' ChangeConfiguredSet is not called. Every other configuration type goes straight to the wait
    ''' below.
    ''' </summary>
    Private Sub confSet_SwitchTypeChanged(ByVal s As Object, ByVal e As System.EventArgs)
        If lblHuntPreLoadMessage IsNot Nothing Then
            If (ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntPrimary OrElse ConfigType = SetManagementDerived.ConfigurationType.MultiLineHuntMember) Then
                If (confSet.SwitchType = Unique.DTO.Table.Switch.SwitchType.NEAXClass5 OrElse confSet.SwitchType = Unique.DTO.Table.Switch.SwitchType.NECNEAXClass5) OrElse confSet.SwitchType = Unique.DTO.Table.Switch.SwitchType.CS1000_M1 Then
                    ' Disposing the message label takes it off the form once an accepted switch is
                    ' chosen. Passing String.Empty to SetColumnError clears any error left by an
                    ' earlier rejected switch.
                    lblHuntPreLoadMessage.Dispose()
                    confSet.DeviceRow.SetColumnError(SetMain.Fields.Members.ToString(), String.Empty)
                Else
                    ' The error text is attached to the Members column of the device row, where
                    ' the grid can show it against that field.
                    confSet.DeviceRow.SetColumnError(SetMain.Fields.Members.ToString(), "Selected switch does not support multiline hunt groups")
                    Exit Sub
                End If
            End If
        End If
        ' Polls every 100 ms until confSet reports that its async work is finished. DoEvents keeps
        ' the message loop running in the meantime, so the form still responds and the switch type
        ' and GUID read below are taken only after that work ends.
        While confSet.AsyncProcessing
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
        End While

        ' The switch type and GUID are stored in form fields before control passes to
        ' ChangeConfiguredSet.
        _switchType = confSet.SwitchType
        ' DataRowVersion.Current reads the edited value rather than the original one, so a switch
        ' change that has not yet been saved is picked up.
        _switchGuid = confSet.GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGuid, DataRowVersion.Current)
        ChangeConfiguredSet()
    End Sub

#Region " UltraDockmanager Show / Hide Modifed Panes "
#Region " Hide Panes "
    ''' <summary>
    ''' Each Hide helper finds the dock pane that hosts one panel and closes it. PaneFromControl
    ''' returns Nothing when the panel is not docked, and then the helper does nothing.
    ''' </summary>
    Private Sub HideButtonProperties()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(btnPanel)

        If pn IsNot Nothing Then
            pn.Close()
        End If
    End Sub

    Private Sub HideConnectivity()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(facilitiesPanel)

        If pn IsNot Nothing Then
            pn.Close()
        End If
    End Sub

    Private Sub HideHuntPane()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(mhgPanel)

        If pn IsNot Nothing Then
            pn.Close()
        End If
    End Sub
    Private Sub HideImage()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(deviceDispPanel)

        If pn IsNot Nothing Then
            pn.Close()
        End If
    End Sub

    ''' <summary>
    ''' The speed dial list pane and the speed dial group pane are looked up and null-checked one at
    ''' a time, so a missing pane does not stop the other from closing.
    ''' </summary>
    Private Sub HideSpeedDialGroup()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(spdPanel)
        If pn IsNot Nothing Then
            pn.Close()
        End If

        pn = UltraDockManager1.PaneFromControl(spdGrpPanel)
        If pn IsNot Nothing Then
            pn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes both the account pane and the eandsPanel pane, which SetupPanesFirstTime always
    ''' treats as one group.
    ''' </summary>
    Private Sub HideAccountManagment()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(acctsForCallsPanel)

        If pn IsNot Nothing Then
            pn.Close()
        End If

        pn = UltraDockManager1.PaneFromControl(eandsPanel)

        If pn IsNot Nothing Then
            pn.Close()
        End If
    End Sub
#End Region

#Region " Show Panes "
    ''' <summary>
    ''' Each Show helper mirrors a Hide helper: it reopens the pane that hosts the panel, or does
    ''' nothing if the panel has no pane.
    ''' </summary>
    Private Sub ShowButtonProperties()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(btnPanel)

        If pn IsNot Nothing Then
            pn.Show()
        End If
    End Sub

    Private Sub ShowConnectivity()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(facilitiesPanel)

        If pn IsNot Nothing Then
            pn.Show()
        End If
    End Sub

    Private Sub ShowHuntPane()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(mhgPanel)

        If pn IsNot Nothing Then
            pn.Show()
        End If
    End Sub
    Private Sub ShowImage()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(deviceDispPanel)

        If pn IsNot Nothing Then
            pn.Show()
        End If
    End Sub

    ''' <summary>
    ''' Both speed dial panes are shown together, matching HideSpeedDialGroup.
    ''' </summary>
    Private Sub ShowSpeedDialGroup()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(spdPanel)

        If pn IsNot Nothing Then
            pn.Show()
        End If

        pn = UltraDockManager1.PaneFromControl(spdGrpPanel)
        If pn IsNot Nothing Then
            pn.Show()
        End If
    End Sub

    ''' <summary>
    ''' Shows the account pane and the eandsPanel pane together, matching HideAccountManagment.
    ''' </summary>
    Private Sub ShowAccountManagment()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(acctsForCallsPanel)

        If pn IsNot Nothing Then
            pn.Show()
        End If

        pn = UltraDockManager1.PaneFromControl(eandsPanel)

        If pn IsNot Nothing Then
            pn.Show()
        End If
    End Sub
#End Region


#End Region
#Region " UltraDockManager Layout Management "

    ''' <summary>
    ''' Setup and Initial pane visibility based on configurated set type
    ''' </summary>
    Public Sub SetupPanes()
        'Handle forms that are opened for the first time
        If FormLayoutUltraDockManager Is Nothing Then
            ' First opening: sets pane visibility for ConfigType and stores its layout key.
            ' Assigning FormLayoutUltraDockManager afterwards marks the layout as set up, so later
            ' calls take the Else branch.
            SetupPanesFirstTime(ConfigType)

            'Save this first time if it has not yet been saved
            FormLayoutUltraDockManager = UltraDockManager1
            ' The caption is set only on the first-time path, after the panes exist in their
            ' layout.
            SetAccountPanelCaption()
        Else
            'Check if the layout associate with this form is the layout it should be
            If Not SetupPanesGetConfigKey(ConfigType) = FormLayoutConfigKey Then
                'Re-apply default layout.
                FormLayoutManager.ApplyLayout(FormLayoutManager.CurrentLayoutGroup.DefaultLayout, False)

                'reset this value incase this is open for another type, and reset the panes
                FormLayoutUltraDockManager = Nothing
                ' This recursive call takes the first-time branch, because
                ' FormLayoutUltraDockManager was just cleared, so the recursion ends after one
                ' level. Example: the stored key is "ConfiguredSet" and the form is opened for a
                ' SpeedDialGroup. The keys differ, so the default layout is applied and then only
                ' the speed dial panes are shown.
                SetupPanes()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The caption follows UseEnhancedCustomerCodes, the same flag that picks which accounting grid
    ''' is exported. TextTab is copied from Text so the tab label matches the pane caption.
    ''' </summary>
    Private Sub SetAccountPanelCaption()
        Dim pn As DockableControlPane
        pn = UltraDockManager1.PaneFromControl(acctsForCallsPanel)
        If UseEnhancedCustomerCodes Then
            pn.Text = "Customer Accounting"
        Else
            pn.Text = "Account Management"
        End If
        pn.TextTab = pn.Text
    End Sub
    ''' <summary>
    ''' Both hunt primaries and hunt members map to "MultilineHunt", so switching between them keeps
    ''' the stored layout. Any type not listed throws ApplicationException, which also escapes from
    ''' SetupPanes.
    ''' </summary>
    Private Function SetupPanesGetConfigKey(ByVal confType As ConfigurationType) As String
        Select Case confType
            Case ConfigurationType.ConfiguredSet
                Return "ConfiguredSet"
            Case ConfigurationType.MultiLineHuntPrimary, ConfigurationType.MultiLineHuntMember
                Return "MultilineHunt"
            Case ConfigurationType.SpeedDialGroup
                Return "SpeedDialGroup"
            Case ConfigurationType.AnalogEquipmentLine
                Return "AnalogEquipmentLine"
            Case Else
                Throw New ApplicationException("Invalid configured set configuration type:  " & confType.ToString())

        End Select

    End Function

    ''' <summary>
    ''' The key is stored first so SetupPanes can later compare it with the key for a new type. Each
    ''' branch sets all six pane groups, so the result never depends on which panes were open
    ''' before.
    ''' </summary>
    Private Sub SetupPanesFirstTime(ByVal confType As ConfigurationType)
        'Setup Form Layout
        FormLayoutConfigKey = SetupPanesGetConfigKey(confType)

        Select Case FormLayoutConfigKey

            ' A standard set shows everything except the hunt and speed dial panes.
            Case "ConfiguredSet"
                'Ensure items are showing appropriately
                HideHuntPane()
                ShowButtonProperties()
                HideSpeedDialGroup()
                ShowConnectivity()
                ShowImage()
                ShowAccountManagment()

            ' Same as "ConfiguredSet", except that the hunt pane is shown.
            Case "MultilineHunt"

                ShowHuntPane()
                ShowButtonProperties()
                HideSpeedDialGroup()
                ShowConnectivity()
                ShowImage()
                ShowAccountManagment()

            ' Speed dial groups show only the two speed dial panes and close every other group.
            Case "SpeedDialGroup"
                HideHuntPane()
                HideButtonProperties()
                ShowSpeedDialGroup()
                HideConnectivity()
                HideImage()
                HideAccountManagment()

            ' Analog lines match "ConfiguredSet", except that connectivity is hidden.
            Case "AnalogEquipmentLine"
                HideHuntPane()
                ShowButtonProperties()
                HideSpeedDialGroup()
                HideConnectivity()
                ShowImage()
                ShowAccountManagment()
        End Select


    End Sub
#End Region

    ''' <summary>
    ''' Does nothing until amcDetails.Initialize has given the control a model state. When
    ''' possibleNewDisplayKey is True, it also records the computed display key in that model state
    ''' so it can be saved.
    ''' </summary>
    Private Sub SetDeviceViewableFields(ByVal possibleNewDisplayKey As Boolean)
        If amcDetails.ModelState Is Nothing Then
        Else

            'Controls the device fields showing on the property pane
            Dim setCatType As SetType.CategoryType

            'dont fail for missing settypes.
            If confSet.SetType IsNot Nothing Then
                ' The category comes from the first row of the set device view in the set type
                ' data. When SetType is Nothing, setCatType stays at the enum's default value and
                ' is still used to build the display key.
                setCatType = confSet.SetType.Tables(confSet.SetDeviceSchema.ViewName).Rows(0)(confSet.SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.Set_Category, False))
            End If

            ' The same field list limits visibility on amcDetails and is passed to ApplyDisplay
            ' below, so the grid and the property pane show the same fields.
            Dim viewableFields As System.Collections.Generic.List(Of String) = confSet.GetDevicePropertiesPaneViewableFields()
            amcDetails.LstLimitFieldVisibility = viewableFields

            'Process display key
            Dim cf As New DeviceProperties()
            Dim displayProperties As DataTable = confSet.SetRecord.Tables("DisplayDeviceProperties")
            ' The display key depends on three things: the switch type, the set category and the
            ' configuration type. A change to any of them can select different display settings.
            Dim displayKey As String = cf.DisplayKeyName(confSet.SwitchType, setCatType, confSet.ConfigurationType)
            If possibleNewDisplayKey Then
                ' Stored under the "LoadOnDemand_DisplayKeyForSave" entry of the model state's
                ' hash table. confSetInitDeviceAmc passes True, so the first setup always records
                ' it.
                amcDetails.ModelState.HashTable("LoadOnDemand_DisplayKeyForSave") = displayKey
            End If

            ' Switch-specific field names and required fields are put on the grid before the
            ' display customization is applied on top of them.
            confSet.SetSwitchSpecificFieldNames(amcDetails.TheGrid, Nothing)
            confSet.SetDeviceRequiredFields(amcDetails.TheGrid)

            'Apply (View/Hide) and (set required fields) to grid and property pane
            Dim confSetDisplay As New ConfiguredSetDisplayCustomization(displayProperties, amcDetails)
            ' Applies show/hide and required settings from the "DisplayDeviceProperties" table of
            ' the set record, using the computed key and row 0.
            confSetDisplay.ApplyDisplay(viewableFields, displayKey, 0, True)
        End If
    End Sub

#End Region

#Region " Export "
    ''' <summary>
    ''' Export order: set properties, button data by set category, connectivity properties and path,
    ''' then equipment and accounting grids if their controls exist.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))


        'Set Properties
        Dim exportObject As CAIRS.ControlUtilities.Export.ExportableObject = New CAIRS.ControlUtilities.Export.ExportableObject(amcDetails, "Configured Set Properties")
        lstExport.Add(exportObject)

        'Set Type specific export (button properties/Grids)
        Select Case confSet.SetTypeCategory
            ' The three analog categories export a single button properties display. Every other
            ' category, including any added later, takes the digital path with one grid per button
            ' kind.
            Case SetType.CategoryType.Analog, SetType.CategoryType.Trunk_Analog, SetType.CategoryType.Analog_Other
                GetExportObjects_AddObjects_Analog(lstExport)
            Case Else
                GetExportObjects_AddObjects_Digital(lstExport)
        End Select

        'Connectivity
        Dim connProp As CAIRS.ControlUtilities.Export.ExportableObject = New CAIRS.ControlUtilities.Export.ExportableObject(FacilitiesConnectivityControl1.amcDetails, "Connectivity")
        lstExport.Add(connProp)
        Dim connPath As CAIRS.ControlUtilities.Export.ExportableObject = New CAIRS.ControlUtilities.Export.ExportableObject(FacilitiesConnectivityControl1.uGrid, "Connection Path")
        lstExport.Add(connPath)

        'Equiment and Services
        If EquipmentOrServicesControl1 IsNot Nothing Then
            ' Added only when the equipment and services control has been created.
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(EquipmentOrServicesControl1.grdEquipmentAndServices, "Equipment and Services"))
        End If

        'Account
        If UseEnhancedCustomerCodes Then
            If grdCustomerCode IsNot Nothing Then
                lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(grdCustomerCode.grdAccounting, "Customer Code Management"))
            End If
        Else
            If AccountManagementControl IsNot Nothing Then
                lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(AccountManagementControl.grdCallNumberAccountHistory, "Account Management"))
            End If
        End If
    End Sub
    Private Sub GetExportObjects_AddObjects_Analog(ByVal lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        ' Analog sets export just the number button display, under the title "Number Button
        ' Properties".
        Dim btnProperties As CAIRS.ControlUtilities.Export.ExportableObject = New CAIRS.ControlUtilities.Export.ExportableObject(buttonProps.amcDisplay, "Number Button Properties")
        lstExport.Add(btnProperties)
    End Sub


    Private Sub GetExportObjects_AddObjects_Digital(ByVal lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))

        ' "DropDown_" tables from the set record are copied into the same data set that each
        ' GridControl receives below. The export loop skips them, so they never become export
        ' entries of their own.
        Dim ds As New DataSet()
        For Each table As DataTable In confSet.SetRecord.Tables
            If table.TableName.Contains("DropDown_") Then
                ds.Tables.Add(table.Copy)
            End If
        Next

        'Number Buttons
        Dim buttonTable As DataTable = confSet.Buttons.Clone
        buttonTable.TableName = "Configured Set Number Buttons"
        ds.Tables.Add(buttonTable)

        ' Rows are filtered by casting ConfSetButtonType to the enum. A button whose type is not
        ' Number, Intercom, CPU or Feature lands in none of the four tables. Example: 3 number
        ' buttons and 1 feature button give tables of 3, 0, 0 and 1 rows, and only two of them are
        ' exported.
        For Each row As DataRow In (From r As DataRow In confSet.Buttons.Select() Where CType(r(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType.ToString), Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType) = Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number Select r)
            buttonTable.ImportRow(row)
        Next

        'intercom buttons
        Dim intercomButtonTable As DataTable = confSet.Buttons.Clone
        intercomButtonTable.TableName = "Configured Set Intercom Buttons"
        ds.Tables.Add(intercomButtonTable)

        ' Same filter as above, for intercom buttons.
        For Each row As DataRow In (From r As DataRow In confSet.Buttons.Select() Where CType(r(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType.ToString), Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType) = Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Intercom Select r)
            intercomButtonTable.ImportRow(row)
        Next

        'call pickup buttons
        Dim cpuButtonTable As DataTable = confSet.Buttons.Clone
        cpuButtonTable.TableName = "Configured Set Call Pickup Buttons"
        ds.Tables.Add(cpuButtonTable)

        ' Same filter, for call pickup (CPU) buttons.
        For Each row As DataRow In (From r As DataRow In confSet.Buttons.Select() Where CType(r(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType.ToString), Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType) = Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.CPU Select r)
            cpuButtonTable.ImportRow(row)
        Next


        'feature buttons
        Dim featureButtonTable As DataTable = confSet.Buttons.Clone
        featureButtonTable.TableName = "Configured Set Feature Buttons"
        ds.Tables.Add(featureButtonTable)

        ' Same filter, for feature buttons.
        For Each row As DataRow In (From r As DataRow In confSet.Buttons.Select() Where CType(r(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType.ToString), Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType) = Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Feature Select r)
            featureButtonTable.ImportRow(row)
        Next

        For Each tbl As DataTable In ds.Tables
            ' Only non-empty button tables are exported; drop-down tables and button kinds the set
            ' does not use are skipped.
            If Not tbl.TableName.Contains("DropDown_") AndAlso tbl.Rows.Count > 0 Then
                Dim tempGrid As New Infragistics.Win.UltraWinGrid.UltraGrid()
                tempGrid.DataSource = tbl

                'Create a working grid
                Dim newGrid As New GridControl
                ' InitControl receives the whole data set plus this table's index, so the grid
                ' works on one button table while the drop-down tables stay in the same data set.
                newGrid.InitControl(ds, False, ds.Tables.IndexOf(tbl), True)
                Dim viewableProperties As List(Of String)
                ' Visible fields are chosen by substrings of the names given above. Any table that
                ' is not Number, Intercom or Call Pickup falls through to the feature field list.
                If tbl.TableName.Contains("Number") Then
                    viewableProperties = confSet.GetButtonPropertiesPaneViewableFields()
                ElseIf tbl.TableName.Contains("Intercom") Then ' intercom
                    viewableProperties = confSet.GetIntercomButtonPropertiesPaneViewableFields
                ElseIf tbl.TableName.Contains("Call Pickup") Then
                    viewableProperties = confSet.GetCpuButtonPropertiesPaneViewableFields
                Else
                    viewableProperties = confSet.GetFeatureButtonPropertiesPaneViewableFields
                End If
                ' NameKey is added to the visible fields so each exported button row carries its
                ' name key.
                viewableProperties.Add(SetButton.Fields.NameKey.ToString())
                Dim newExportObejct As New CAIRS.ControlUtilities.Export.ExportableObject(newGrid, viewableProperties, tbl.TableName)
                lstExport.Add(newExportObejct)
            End If
        Next
    End Sub
    ''' <summary>
    ''' The summary report exports only the reduced device properties, formatted as AMC with the
    ''' local currency symbol, plus the same two connectivity objects as the full export. It exports
    ''' no buttons or accounts.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects_SummaryReport(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))

        'Set Properties
        Dim exportObject As New Unique.CAIRS.Common.ExportBase.DatasetExportObject(GetExportObjects_AddObjects_SummaryReport_GetDeviceProperties(), "Configured Set Properties", UICore.CoreSettingsManager.GetLocalCurrencySymbol(), "")
        exportObject.ExportWithAMCFormat = True
        lstExport.Add(exportObject)

        'Connectivity
        Dim connProp As New CAIRS.ControlUtilities.Export.ExportableObject(FacilitiesConnectivityControl1.amcDetails, "Connectivity")
        lstExport.Add(connProp)
        Dim connPath As New CAIRS.ControlUtilities.Export.ExportableObject(FacilitiesConnectivityControl1.uGrid, "Connection Path")
        lstExport.Add(connPath)

    End Sub
    Private Function GetExportObjects_AddObjects_SummaryReport_GetDeviceProperties() As DataSet
        ' Values are taken from row 0 of the displayed device table, so that table must have a row
        ' and must contain every column name the summary table defines; DataRow.Item throws on an
        ' unknown name.
        Dim dt As DataTable = amcDetails.DisplayTable
        Dim customDeviceProperties As DataTable = GetExportObjects_AddObjects_SummaryReport_GetDevicePropertiesTable()
        Dim newRow As DataRow = customDeviceProperties.NewRow()

        For Each col As DataColumn In customDeviceProperties.Columns
            newRow(col.ColumnName) = dt.Rows(0).Item(col.ColumnName)
        Next
        customDeviceProperties.Rows.Add(newRow)
        ' The one-row summary table is added first, followed by copies of every display data table
        ' from amcDetails.
        Dim deviceDs As New DataSet
        deviceDs.Tables.Add(customDeviceProperties)

        For Each dataTbl As DataTable In amcDetails.DisplayData.Tables
            ' Each table is copied because a DataTable can belong to only one DataSet, and adding
            ' the original would throw.
            deviceDs.Tables.Add(amcDetails.DisplayData.Tables(dataTbl.TableName).Copy)
        Next
        Return deviceDs
    End Function

#Region " Export Transfer Properties "

    ''' <summary>
    ''' Creates new table format for Set Properties from configured set device table
    ''' </summary>
    ''' <returns>table with format based off device table</returns>
    ''' <remarks></remarks>
    Private Function GetExportObjects_AddObjects_SummaryReport_GetDevicePropertiesTable() As DataTable

        ' Every column is created with its data type, given metadata from the matching schema
        ' column, then added. The True flag also copies AllowDBNull, so those columns keep the
        ' source's nullability.
        Dim dt As New DataTable("DeviceProperties_Summary")

        'row guids
        Dim dirLineId As New DataColumn(DirectoryLine.Fields.GUID.ToString(), GetType(Guid))
        TransferPropertiesToColumn(DirectoryLine.Fields.GUID.ToString(), dirLineId, True)
        dt.Columns.Add(dirLineId)

        Dim setTypeGuid As New DataColumn(SetMain.Fields.SetTypeGuid.ToString(), GetType(System.Guid))
        TransferPropertiesToColumn(SetMain.Fields.SetTypeGuid.ToString(), setTypeGuid, True)
        dt.Columns.Add(setTypeGuid)

        Dim setperfGuid As New DataColumn(SetMain.Fields.SetPerformanceCodeGuid.ToString(), GetType(System.Guid))
        ' Without the flag, AllowDBNull keeps its default of True for this column and the others
        ' like it.
        TransferPropertiesToColumn(SetMain.Fields.SetPerformanceCodeGuid.ToString(), setperfGuid)
        dt.Columns.Add(setperfGuid)

        'BTN
        Dim BTNEquipment As New DataColumn(SetMain.Fields.BTN.ToString(), GetType(System.String))
        TransferPropertiesToColumn(SetMain.Fields.BTN.ToString(), BTNEquipment)
        dt.Columns.Add(BTNEquipment)


        'Serial Number
        Dim Serial As New DataColumn(SetMain.Fields.SerialNumber.ToString(), GetType(System.String))
        TransferPropertiesToColumn(SetMain.Fields.SerialNumber.ToString(), Serial)
        dt.Columns.Add(Serial)

        'Inventory Number
        Dim invent As New DataColumn(SetMain.Fields.InventoryNumber.ToString(), GetType(System.String))
        TransferPropertiesToColumn(SetMain.Fields.InventoryNumber.ToString(), invent)
        dt.Columns.Add(invent)

        'AccountingCode
        Dim Account As New DataColumn(SetMain.Fields.AccountingCode.ToString(), GetType(System.String))
        TransferPropertiesToColumn(SetMain.Fields.AccountingCode.ToString(), Account)
        dt.Columns.Add(Account)

        'Customer Code
        Dim customer As New DataColumn(SetMain.Fields.CustomerCode.ToString(), GetType(System.String))
        TransferPropertiesToColumn(SetMain.Fields.CustomerCode.ToString(), customer)
        dt.Columns.Add(customer)

        'Directory Line View columns' directory Number
        Dim dirNamekeyID As New DataColumn(DirectoryLine.Fields.DirectoryNumber.ToString(), GetType(System.String))
        TransferPropertiesToColumn(DirectoryLine.Fields.DirectoryNumber.ToString(), dirNamekeyID, True)
        dt.Columns.Add(dirNamekeyID)

        'Name Key
        Dim dirNamekey As New DataColumn(DirectoryLine.Fields.NameKey.ToString(), GetType(System.String))
        TransferPropertiesToColumn(DirectoryLine.Fields.NameKey.ToString(), dirNamekey, True)
        dt.Columns.Add(dirNamekey)

        'network directory Number
        Dim ndn As New DataColumn(DirectoryLine.Fields.NetworkDirectoryNumber.ToString(), GetType(System.String))
        TransferPropertiesToColumn(DirectoryLine.Fields.NetworkDirectoryNumber.ToString(), ndn, True)
        dt.Columns.Add(ndn)

        'pda view columns service type
        Dim PDAservicetype As New DataColumn(DirectoryLine.Fields.PDAServiceTypeKey.ToString(), GetType(System.String))
        TransferPropertiesToColumn(DirectoryLine.Fields.PDAServiceTypeKey.ToString(), PDAservicetype, True)
        dt.Columns.Add(PDAservicetype)

        'pda view columns provider type
        Dim PDAProvidertype As New DataColumn(DirectoryLine.Fields.PDAProviderTypeKey.ToString(), GetType(System.String))
        TransferPropertiesToColumn(DirectoryLine.Fields.PDAProviderTypeKey.ToString(), PDAProvidertype, True)
        dt.Columns.Add(PDAProvidertype)

        'Assignment Status Key
        Dim assignStatusKey As New DataColumn(DirectoryLine.Fields.AssignmentStatusKey.ToString(), GetType(System.String))
        TransferPropertiesToColumn(DirectoryLine.Fields.AssignmentStatusKey.ToString(), assignStatusKey, True)
        dt.Columns.Add(assignStatusKey)

        Return dt
    End Function

    ''' <summary>
    ''' A column name found in the button view schema is taken from the button table; otherwise it
    ''' must come from the device view schema and table. A name present in both therefore gets
    ''' button metadata. The target column receives the source's extended properties, caption, max
    ''' length and default value, plus SourceTable and SourceColumn entries; AllowDBNull is copied
    ''' only when includeRequired is True.
    ''' </summary>
    Protected Sub TransferPropertiesToColumn(ByVal columnName As String, ByVal column As DataColumn, Optional ByVal includeRequired As Boolean = False, Optional ByVal isImport As Boolean = False)
        Dim table As DataTable
        Dim copycolumn As DataColumn
        Dim DBField As Unique.Utilities.DBField
        If confSet.ConfSetButtonSchema.ViewFields.Contains(columnName) Then
            DBField = confSet.ConfSetButtonSchema.ViewFields(columnName)
            table = confSet.Buttons
            copycolumn = confSet.Buttons.Columns(columnName)
        Else
            DBField = confSet.ConfSetDeviceSchema.ViewFields(columnName)
            table = confSet.DeviceTbl
            copycolumn = confSet.DeviceTbl.Columns(columnName)
        End If
        ' ExtendedProperties.Add throws on a duplicate key, so the target column must arrive
        ' without these keys; each caller passes a newly created column.
        For Each key As Object In copycolumn.ExtendedProperties.Keys
            column.ExtendedProperties.Add(key, table.Columns(columnName).ExtendedProperties.Item(key))
        Next

        column.Caption = copycolumn.Caption
        column.MaxLength = copycolumn.MaxLength
        column.DefaultValue = copycolumn.DefaultValue

        ' These two entries are added after the copied keys, so the source column must not already
        ' carry "SourceTable" or "SourceColumn". SourceTable holds the database table of the
        ' schema field, not the view.
        column.ExtendedProperties.Add("SourceTable", DBField.TableName)
        column.ExtendedProperties.Add("SourceColumn", columnName)

        If includeRequired Then
            column.AllowDBNull = copycolumn.AllowDBNull

        End If
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Order matters: Initialize gives amcDetails the device model state, which
    ''' SetDeviceViewableFields needs before it does anything. The form's ModelState and the device
    ''' identifier are set after that.
    ''' </summary>
    Private Sub confSetInitDeviceAmc()
        amcDetails.Initialize(confSet.DeviceModelState, 0, Nothing)


        ' Makes the "Features" column of band 0 multi-line and editable on click; the column must
        ' exist in the device grid.
        With amcDetails.TheGrid.DisplayLayout.Bands(0).Columns("Features")
            .CellMultiLine = Infragistics.Win.DefaultableBoolean.True
            .CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        End With

        ' True records the display key in the new model state on this first setup.
        SetDeviceViewableFields(True)
        ModelState = confSet.DeviceModelState

        UpdateSetDeviceIdentifier(True)


    End Sub

End Class
