' Drives a button-properties pane with two grids. The first is a one-row card grid,
' amcButtonControl, with one column per button, named "Type-NN". The second is a detail grid,
' amcDisplay, filtered to the selected button's rows. Initialize binds a ConfiguredSetDevice,
' loads the detail grid, sets the add/clear actions and subscribes to the device's events; when a
' set type exists it also builds the card grid. A header sort, a mouse-up or a Tab key on the card
' grid turns a column caption back into type and number and passes them to DoDisplayButton, which
' filters the detail view, swaps between the empty panel and the detail grid, and writes the
' choice back to the device. Grid and device handlers attached here are detached in
' InternalDispose and RemoveHandlers.
#Region " MODIFICATION INFORMATION "
#End Region

#Region " OPTION STATEMENTS "
#End Region

#Region " NAMESPACE REFERENCES "
Imports Infragistics.Win.UltraWinGrid
Imports Unique
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.View
#End Region

Partial Public Class ButtonPropertiesDisplayNew

#Region " PRIVATE MEMBERS "

#End Region

#Region " PUBLIC PROPERTIES "

  Public Property LabelWidth() As Integer

  ''' <summary>
  ''' SetButtonsViewableFields returns at once while this is False.
  ''' </summary>
  Public Property Initialized() As Boolean

  ''' <summary>
  ''' Device whose buttons are shown; AddHandlers subscribes to its events and every action works on
  ''' its data.
  ''' </summary>
  Public Property ConfiguredSet() As ConfiguredSetDevice

  ''' <summary>
  ''' Appearance currently shown, Nothing until the first selection; DoDisplayButton compares it by
  ''' reference to skip redisplaying the same button.
  ''' </summary>
  Public Property SelectedAppearance As ButtonAppearance

#End Region

#Region " PRIVATE PROPERTIES "
#End Region

#Region " PRIVATE METHODS "

  ''' <summary>
  ''' Detaches the card grid handlers added in ConfiguredSet_SetTypeLoaded; the Nothing check covers
  ''' a pane whose card grid was never built.
  ''' </summary>
  Private Sub InternalDispose()
    If Me.amcButtonControl.TheGrid IsNot Nothing Then
      RemoveHandler Me.amcButtonControl.TheGrid.AfterSortChange, AddressOf AfterSort
      RemoveHandler Me.amcButtonControl.TheGrid.MouseUp, AddressOf GridMouseUp
      RemoveHandler Me.amcButtonControl.TheGrid.KeyUp, AddressOf GridKeyUp
    End If
    RemoveHandlers()
  End Sub

#Region " Actions "

  ''' <summary>
  ''' Switch type sets the baseline first, then locked columns and virtual buttons can only turn
  ''' actions off. For example, on iPecs Number and Feature are enabled, and a Virtual selection
  ''' then disables Number, leaving Feature. The CPU-group link is hidden for every switch type
  ''' here, so the lock check only changes its Enabled flag.
  ''' </summary>
  Private Sub UpdateActions()
    Select Case Me.ConfiguredSet.SwitchType
      Case Unique.DTO.Table.Switch.SwitchType.StarComH
        Me.lklAddNumber.Enabled = True
        Me.lklAddFeature.Enabled = False
        Me.lklAddIntercom.Enabled = True
        Me.lklAddCpuGroup.Visible = False

      Case Unique.DTO.Table.Switch.SwitchType.iPecs, Unique.DTO.Table.Switch.SwitchType.reachMe
        Me.lklAddNumber.Enabled = True
        Me.lklAddFeature.Enabled = True
        Me.lklAddIntercom.Enabled = False
        Me.lklAddCpuGroup.Visible = False

      Case Unique.DTO.Table.Switch.SwitchType.iClass, Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager
        Me.lklAddNumber.Enabled = True
        Me.lklAddFeature.Enabled = True
        Me.lklAddIntercom.Enabled = True
        Me.lklAddCpuGroup.Visible = False

      Case Unique.DTO.Table.Switch.SwitchType.Ambasador
        Me.lklAddNumber.Enabled = True
        Me.lklAddFeature.Enabled = False
        Me.lklAddIntercom.Enabled = False
        Me.lklAddCpuGroup.Visible = False

      Case Unique.DTO.Table.Switch.SwitchType.CALTETIX_3C
        Me.lklAddNumber.Enabled = True
        Me.lklAddFeature.Enabled = True
        Me.lklAddIntercom.Enabled = False
        Me.lklAddCpuGroup.Visible = False

      Case Unique.DTO.Table.Switch.SwitchType.CiscoIpPhone
        Me.lklAddNumber.Enabled = True
        Me.lklAddFeature.Enabled = True
        Me.lklAddIntercom.Enabled = False
        Me.lklAddCpuGroup.Visible = False

      Case Unique.DTO.Table.Switch.SwitchType.Cisco8800
        Me.lklAddNumber.Enabled = True
        Me.lklAddFeature.Enabled = True
        Me.lklAddIntercom.Enabled = False
        Me.lklAddCpuGroup.Visible = False

      Case Else
        Me.lklAddNumber.Enabled = False
        Me.lklAddFeature.Enabled = False
        Me.lklAddIntercom.Enabled = False
        Me.lklAddCpuGroup.Visible = False
    End Select

    'If the data is locked, disable some actions
    If Display.Properties.ColumnReadOnly(Me.ConfiguredSet.Buttons.Columns(Me.ConfiguredSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.IntercomGroupGUID, False))) Then
      Me.lklAddIntercom.Enabled = False
    End If

    If Display.Properties.ColumnReadOnly(Me.ConfiguredSet.Buttons.Columns(Me.ConfiguredSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.CallPickUpGroupGUID, False))) Then
      Me.lklAddCpuGroup.Enabled = False
    End If

    'Disable the add number action for virtual buttons
    If Me.ConfiguredSet.SelectedAppearance IsNot Nothing Then
      If Me.ConfiguredSet.SelectedAppearance.Appearance = ButtonAppearance.AppearanceType.Virtual Then
        Me.lklAddNumber.Enabled = False
      End If
    End If
  End Sub

#End Region

  ''' <summary>
  ''' Reverses the "Type-NN" column naming, e.g. "Standard-05" gives Standard and 5. An unknown type
  ''' name makes Enum.Parse throw, and a name without a dash has no second part, so indexing it
  ''' throws.
  ''' </summary>
  Private Sub GetTypeAndNumber(ByVal colName As String, ByRef btnNumber As Integer, ByRef btnType As DTO.Table.SetTypeButton.ButtonType)
    Dim splittedColName() As String = colName.Split("-"c)
    btnType = CType([Enum].Parse(GetType(Unique.DTO.Table.SetTypeButton.ButtonType), splittedColName(0)), Unique.DTO.Table.SetTypeButton.ButtonType)
    btnNumber = Integer.Parse(splittedColName(1))
  End Sub

  ''' <summary>
  ''' Writes a label for every button column into the card grid's single row, chosen by the button's
  ''' kind. Columns with no button at index 0, or of a kind not listed, get empty text.
  ''' </summary>
  Public Sub UpdateButtonText()
    ' DisplayData is Nothing until ConfiguredSet_SetTypeLoaded has initialized the card grid.
    If Me.amcButtonControl.DisplayData Is Nothing Then Exit Sub

    Dim buttonTable As DataTable = Me.amcButtonControl.DisplayData.Tables(0)
    Dim buttonRow As DataRow = buttonTable.Rows(0)
    For Each col As DataColumn In buttonTable.Columns
      Dim btnType As DTO.Table.SetTypeButton.ButtonType
      Dim btnNumber As Integer
      GetTypeAndNumber(col.ColumnName, btnNumber, btnType)

      Dim buttonText As String = String.Empty
      If Me.ConfiguredSet.HasButton(btnNumber, btnType, 0) Then
        ' Number and intercom/CPU buttons show a translated field value; features show the
        ' manufacturer's feature name.
        Select Case Me.ConfiguredSet.GetButtonValue(Of Schema.View.ConfiguredSetButton.ConfiguredSetButtonType)(ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, 0, DataRowVersion.Current)
          Case Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number
            buttonText = Me.ConfiguredSet.GetButtonValueTranslated(ConfiguredSetButton.Fields.ButtonLabel, btnNumber, btnType, 0, DataRowVersion.Current)
          Case Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Feature
            buttonText = Me.ConfiguredSet.GetManufacturerFeatureName(btnNumber, btnType, 0)
          Case Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Intercom
            buttonText = Me.ConfiguredSet.GetButtonValueTranslated(ConfiguredSetButton.Fields.IntercomGroupGUID, btnNumber, btnType, 0, DataRowVersion.Current)
          Case Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.CPU
            buttonText = Me.ConfiguredSet.GetButtonValueTranslated(ConfiguredSetButton.Fields.CallPickUpGroupGUID, btnNumber, btnType, 0, DataRowVersion.Current)
        End Select
        buttonRow(col.ColumnName) = buttonText
      Else
        buttonRow(col.ColumnName) = ""
      End If
    Next
    Try
      ' Pushes the edited row values into both grids.
      Me.amcDisplay.TheGrid.UpdateData()
      Me.amcButtonControl.TheGrid.UpdateData()
    Catch ex As Exception
      'There is a problem with the outlook bar that is erasing a selected row after changing the option button
    End Try
  End Sub

  ''' <summary>
  ''' Builds a one-row table whose columns are the set type's virtual buttons, named so
  ''' GetTypeAndNumber can parse them back. It then loads that table into the card grid, wires the
  ''' grid events, fills the labels and shows the first button.
  ''' </summary>
  Private Sub ConfiguredSet_SetTypeLoaded(s As Object, e As EventArgs)
    Dim buttonsTable As New DataTable
    Dim row As DataRow = buttonsTable.NewRow()
    If Me.ConfiguredSet.SetType Is Nothing Then
      ' With no set type, one placeholder column "Standard-00" keeps the grid and the first-column
      ' selection below working.
      buttonsTable.Columns.Add(String.Concat(Unique.DTO.Table.SetTypeButton.ButtonType.Standard.ToString, "-00"))
      row(0) = ""
    Else
      For i As Integer = 0 To Me.ConfiguredSet.SetTypeVirtualButtons.Rows.Count - 1
        Dim btnNumber As Integer = CInt(Me.ConfiguredSet.SetTypeVirtualButtons.Rows(i)(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString))
        Dim btnType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(CByte(Me.ConfiguredSet.SetTypeVirtualButtons.Rows(i)(Schema.SetTypeVirtualButton.Fields.Button_Type.ToString)), Unique.DTO.Table.SetTypeButton.ButtonType)
        ' Number formatted to two digits, e.g. type Standard with number 5 gives "Standard-05",
        ' matching the name built in DisplayButton.
        buttonsTable.Columns.Add(String.Format("{0}-{1}", btnType, btnNumber.ToString("00")))
      Next
    End If
    buttonsTable.Rows.Add(row)

    Dim buttonDataSet As New DataSet
    buttonDataSet.Tables.Add(buttonsTable)
    Me.amcButtonControl.Initialize(buttonDataSet, buttonsTable)
    Me.amcButtonControl.TheGrid.DisplayLayout.Bands(0).CardSettings.LabelWidth = 75
    Me.amcButtonControl.TheGrid.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
    ' A header click sorts on one column, which raises AfterSortChange; AfterSort turns that into
    ' selecting the button.
    Me.amcButtonControl.TheGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
    For i As Integer = 0 To Me.amcButtonControl.TheGrid.Rows.Band.Columns.Count - 1
      ' Cells can be selected but not edited.
      Me.amcButtonControl.TheGrid.Rows.Band.Columns(i).CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
    Next
    AddHandler Me.amcButtonControl.TheGrid.AfterSortChange, AddressOf AfterSort
    AddHandler Me.amcButtonControl.TheGrid.MouseUp, AddressOf GridMouseUp
    AddHandler Me.amcButtonControl.TheGrid.KeyUp, AddressOf GridKeyUp

    UpdateButtonText()

    Dim tempIndex As Integer
    Dim tempCellType As Unique.DTO.Table.SetTypeButton.ButtonType
    ' DataColumn.Caption defaults to the column name, so the first column's name is parsed here.
    GetTypeAndNumber(buttonsTable.Columns(0).Caption, tempIndex, tempCellType)
    DisplayButton(tempIndex, tempCellType)
  End Sub

  Private Sub ConfiguredSet_ButtonTextChanged(s As Object, e As EventArgs)
    UpdateButtonText()
  End Sub

  Private Sub LoadDisplayAmc()
    ' The detail grid's DataSet is taken from the device's button model state under the key
    ' "DataSet".
    Dim ds As DataSet = Me.ConfiguredSet.ButtonModelState.GetValueFromHash(Of DataSet)("DataSet")

    ' Initialize the AMC with the main button view
    Dim inputView As New DataView(Me.ConfiguredSet.Buttons, String.Empty, String.Empty, DataViewRowState.CurrentRows)
    ' Keeps the existing row filter on reload so the same button stays shown.
    If Me.amcDisplay.DisplayView Is Nothing = False Then inputView.RowFilter = Me.amcDisplay.DisplayView.RowFilter
    ' The band index is the position of the button view's table in the DataSet.
    Me.amcDisplay.Initialize(ds, inputView, ds.Tables.IndexOf(Me.ConfiguredSet.ConfSetButtonSchema.ViewName))
    Me.amcDisplay.ModelState = Me.ConfiguredSet.ButtonModelState
    Me.amcDisplay.TheGrid.DisplayLayout.Bands(0).CardSettings.CardScrollbars = CardScrollbars.Automatic
    Me.amcDisplay.TheGrid.DisplayLayout.Bands(0).CardSettings.LabelWidth = 75
    Me.amcDisplay.TheGrid.DisplayLayout.Bands(0).Columns("Features").CellMultiLine = Infragistics.Win.DefaultableBoolean.True
    Me.amcDisplay.TheGrid.DisplayLayout.Bands(0).Columns("Features").CellClickAction = CellClickAction.CellSelect

    'Make some columns non editable
    SetButtonsViewableFields(True)

  End Sub

  ''' <summary>
  ''' Paired with RemoveHandlers; both use the same guard, so a Nothing device is neither subscribed
  ''' nor unsubscribed.
  ''' </summary>
  Private Sub AddHandlers()
    If Me.ConfiguredSet IsNot Nothing Then
      AddHandler Me.ConfiguredSet.SetTypeLoaded, AddressOf Me.ConfiguredSet_SetTypeLoaded
      AddHandler Me.ConfiguredSet.SelectedAppearanceChanged, AddressOf Me.ConfiguredSet_SelectedAppearanceChanged
      AddHandler Me.ConfiguredSet.ButtonTextChanged, AddressOf Me.ConfiguredSet_ButtonTextChanged
      AddHandler Me.ConfiguredSet.ButtonDeletedInternally, AddressOf Me.ConfiguredSet_ButtonDeletedInternally
    End If
  End Sub

  Private Sub RemoveHandlers()
    If Me.ConfiguredSet IsNot Nothing Then
      RemoveHandler Me.ConfiguredSet.SetTypeLoaded, AddressOf Me.ConfiguredSet_SetTypeLoaded
      RemoveHandler Me.ConfiguredSet.SelectedAppearanceChanged, AddressOf Me.ConfiguredSet_SelectedAppearanceChanged
      RemoveHandler Me.ConfiguredSet.ButtonTextChanged, AddressOf Me.ConfiguredSet_ButtonTextChanged
      RemoveHandler Me.ConfiguredSet.ButtonDeletedInternally, AddressOf Me.ConfiguredSet_ButtonDeletedInternally
    End If
  End Sub

  ''' <summary>
  ''' Clears the label of the cell at mCellIndex and shows the empty panel. mCellIndex is written
  ''' only in AfterSort.
  ''' </summary>
  Private Sub ConfiguredSet_ButtonDeletedInternally(s As Object, e As ButtonChangedEventArgs)
    Me.amcButtonControl.TheGrid.DisplayLayout.Rows(0).Cells(mCellIndex).SetValue(String.Empty, False)
    ChangeDisplay(True)
  End Sub


  ''' <summary>
  ''' Zero-based index of the card grid cell chosen by the last AfterSort.
  ''' </summary>
  Private mCellIndex As Integer
  ''' <summary>
  ''' Detaches from the previous device before swapping, so its events no longer reach this pane.
  ''' LoadDisplayAmc and UpdateActions need ConfiguredSet assigned. When a set type is already
  ''' loaded, the card grid is built directly instead of waiting for SetTypeLoaded.
  ''' </summary>
  Public Sub Initialize(configSetDevice As ConfiguredSetDevice)
    If Me.ConfiguredSet IsNot Nothing Then
      RemoveHandlers()
    End If
    Me.ConfiguredSet = configSetDevice
    ' Initialized is set before loading, so the SetButtonsViewableFields call inside
    ' LoadDisplayAmc also runs on the first call.
    Me.Initialized = True
    LoadDisplayAmc()
    UpdateActions()
    AddHandlers()
    If Me.ConfiguredSet.SetType IsNot Nothing Then
      ConfiguredSet_SetTypeLoaded(Nothing, Nothing)
    End If
    Me.Enabled = True
    Me.Initialized = True
  End Sub

  ''' <summary>
  ''' This makes the necessary fields for a button non editable
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub SetButtonsViewableFields(ByVal possibleNewDisplayKey As Boolean)

    ' Nothing is configured before Initialize, or while an empty button is shown.
    If Me.Initialized = False Then Exit Sub
    If Me.SelectedAppearance IsNot Nothing Then
      If Me.SelectedAppearance.Appearance = ButtonAppearance.AppearanceType.Empty Then Exit Sub
    End If

    ' Get the appropriate fields to display
    Dim setCategory As Unique.CAIRS.Common.Schema.SetType.CategoryType = ConfiguredSet.SetTypeCategory
    ' The device's list limits which detail grid columns are visible.
    Dim lstViewableFields As List(Of String) = Me.ConfiguredSet.GetButtonPropertiesPaneViewableFields
    ' AMC system
    Me.amcDisplay.LstLimitFieldVisibility = lstViewableFields

    ' Get the appropriate display key
    Dim buttonProperties As New Schema.SetManagementDerived.ButtonProperties
    Dim dt As DataTable = Me.ConfiguredSet.SetRecord.Tables("DisplayButtonProperties")
    ' Display key derived from switch type, set category and configuration type.
    Dim displayKey As String = buttonProperties.DisplayKeyName(Me.ConfiguredSet.SwitchType, setCategory, Me.ConfiguredSet.ConfigurationType)
    ' Only LoadDisplayAmc passes True; selection changes and add actions pass False, so they never
    ' overwrite the stored save key "LoadOnDemand_DisplayKeyForSave".
    If Me.amcDisplay.ModelState Is Nothing = False AndAlso possibleNewDisplayKey = True Then
      Me.amcDisplay.ModelState.HashTable.Item("LoadOnDemand_DisplayKeyForSave") = displayKey
    End If

    ' Hide switch type specific button fields based on switch type
    Me.ConfiguredSet.SetSwitchSpecificFieldNames(Nothing, Me.amcDisplay.TheGrid)

    'Set the required fields for the button
    Me.ConfiguredSet.SetButtonRequiredFields(Me.amcDisplay.TheGrid)

    ' Store the previous display, select and load the correct display for the 
    ' new type
    Dim indNum As Boolean
    ' No selection is treated like a Number button when the display is applied.
    If Me.SelectedAppearance Is Nothing Then
      indNum = True
    Else
      indNum = (Me.SelectedAppearance.Appearance = ButtonAppearance.AppearanceType.Number)
    End If
    Dim displayCustomization As ConfiguredSetDisplayCustomization = New ConfiguredSetDisplayCustomization(dt, Me.amcDisplay)
    ' Applies the stored display for the key to the button view's band; the layout comes from the
    ' DisplayButtonProperties table.
    displayCustomization.ApplyDisplay(lstViewableFields, displayKey, Me.amcDisplay.DisplayData.Tables.IndexOf(Me.ConfiguredSet.ConfSetButtonSchema.ViewName), indNum)

  End Sub


  Private Sub ConfiguredSet_SelectedAppearanceChanged(s As Object, e As System.EventArgs)
    ' Follows a selection made through the device rather than through this grid.
    DisplayButton(Me.ConfiguredSet.SelectedAppearance.ButtonNumber, Me.ConfiguredSet.SelectedAppearance.ButtonType)
  End Sub

  ''' <summary>
  ''' This displays the button information for the selected button.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub DisplayButton(btnNumber As Integer, btnType As DTO.Table.SetTypeButton.ButtonType)
    ' Ignored until the card grid exists. Unlike SelectCellByIndex, this path also refreshes the
    ' actions and highlights the cell.
    If Me.amcButtonControl.TheGrid Is Nothing Then Exit Sub
    Me.DoDisplayButton(btnNumber, btnType)
    Me.UpdateActions()

    ' Sort if applicable
    Dim cellName As String = String.Concat(btnType, "-", btnNumber.ToString("00"))
    ' Name built like the card grid's columns, e.g. "Standard-05". Adding it as the sorted column
    ' and calling AfterSort directly selects that cell without a header click.
    Dim level As Infragistics.Win.UltraWinGrid.UltraGridBand = Me.amcButtonControl.TheGrid.Rows.Band
    level.SortedColumns.Add(cellName, True)
    Dim e As New Infragistics.Win.UltraWinGrid.BandEventArgs(level)
    AfterSort(Me, e)
  End Sub

  Private Sub DoDisplayButton(btnNumber As Integer, btnType As DTO.Table.SetTypeButton.ButtonType)
    ' Ensure the app is different
    Dim app As ButtonAppearance = Me.ConfiguredSet.GetButtonAppearance(btnNumber, btnType)
    ' Same appearance object means the same button, so filtering and display work are skipped.
    If app Is Me.SelectedAppearance Then Exit Sub
    Me.SelectedAppearance = app

    ' Change the dataview filter
    Dim filter As String = String.Concat(Schema.SetButton.Fields.Button_Number.ToString, "=", Me.SelectedAppearance.ButtonNumber, " AND ", Schema.SetButton.Fields.Button_Type.ToString, "=", CInt(Me.SelectedAppearance.ButtonType))
    ' For button 5 whose type value is 1, the filter reads "Button_Number=5 AND Button_Type=1",
    ' leaving only that button's rows.
    Me.amcDisplay.DisplayView.RowFilter = filter

    ' Change the display 
    Select Case Me.SelectedAppearance.Appearance
      Case ButtonAppearance.AppearanceType.Empty
        Me.ChangeDisplay(True)
      Case ButtonAppearance.AppearanceType.Number, _
           ButtonAppearance.AppearanceType.Feature, _
           ButtonAppearance.AppearanceType.IntercomGroup, _
           ButtonAppearance.AppearanceType.CpuGroup, _
           ButtonAppearance.AppearanceType.Virtual
        Me.ChangeDisplay(False)
    End Select
    ' When the filter leaves two rows, every cell in the second row is made activate-only so it
    ' cannot be edited.
    If Me.amcDisplay.DisplayView.Count = 2 Then
      ' Now read only
      For i As Integer = 0 To Me.amcDisplay.TheGrid.DisplayLayout.Bands(0).Columns.Count - 1
        Me.amcDisplay.TheGrid.Rows(1).Cells(i).Activation = Activation.ActivateOnly
      Next
    End If

    ' SelectedAppearance is already set, so a re-entry through
    ' ConfiguredSet_SelectedAppearanceChanged for this same appearance stops at the reference
    ' check.
    Me.ConfiguredSet.SelectedAppearance = app
    ' Empty buttons show only the panel, so field setup is skipped.
    If CInt(Me.SelectedAppearance.Appearance) = CInt(ButtonAppearance.AppearanceType.Empty) Then Exit Sub
    'Disable some display fields

    ' Set the viewable fields e. g. Disable CPUG fields for non CPUG types
    SetButtonsViewableFields(False)
  End Sub

  ''' <summary>
  ''' This method is called when the button grid has been sorted.  It should be selecting the 
  ''' cell by index after the sort has completed.
  ''' </summary>
  Private Sub AfterSort(sender As Object, e As BandEventArgs)

    'Make sure we actually sorted on something
    Dim sortColumns As Infragistics.Win.UltraWinGrid.SortedColumnsCollection = e.Band.SortedColumns

    'If there are no columns, then there's nothing to do.  Exit.
    If sortColumns.Count < 1 Then Exit Sub

    'If there are columns sorted, we select the first one and go with it.
    '-There is no multi-sort and we initialized sort on only one column.
    Me.amcButtonControl.TheGrid.Selected.Cells.Clear()
    ' Deselects every cell in the single row before selecting the sorted one.
    For i As Integer = 0 To Me.amcButtonControl.TheGrid.Rows(0).Cells.Count - 1
      Me.amcButtonControl.TheGrid.Rows(0).Cells(i).Selected = False
    Next

    ' Only one column is ever sorted, so the first sorted column is the cell to select.
    mCellIndex = sortColumns(0).Index

    Me.amcButtonControl.TheGrid.Rows(0).Cells(mCellIndex).Selected = True
    Me.amcButtonControl.TheGrid.Rows(0).Cells(mCellIndex).Activate()
    ' Clearing the sort leaves the collection empty, so the next header click or DisplayButton
    ' adds a single column again.
    Me.amcButtonControl.TheGrid.Rows(0).Band.SortedColumns.Clear()

    ' While the flag is True, GridMouseUp returns at once, so this selection is not handled twice.
    Me._cellClickHandled = True
    SelectCellByIndex(mCellIndex)
    Me._cellClickHandled = False
  End Sub
  Private _cellClickHandled As Boolean

  ''' <summary>
  ''' Shows the button of the first selected cell in the row; with no selected cell it does nothing.
  ''' </summary>
  Private Sub GridMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    If Me._cellClickHandled = True Then
      Exit Sub
    End If

    Dim selectedCellIndex As Integer = -1
    For i As Integer = 0 To Me.amcButtonControl.TheGrid.Rows(0).Cells.Count - 1
      If Me.amcButtonControl.TheGrid.Rows(0).Cells(i).Selected = True Then
        selectedCellIndex = i
        Exit For
      End If
    Next

    If selectedCellIndex < 0 Then
      Exit Sub
    End If

    SelectCellByIndex(selectedCellIndex)
  End Sub

  Private Sub GridKeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    If e.KeyCode = Keys.Tab Then
      ' A Tab key moves the selection, so it reuses the mouse-up scan; the event argument values
      ' are not read there.
      GridMouseUp(sender, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End If
  End Sub

  ''' <summary>
  ''' Calls DoDisplayButton directly, so the actions are not refreshed and no sort is added.
  ''' </summary>
  Private Sub SelectCellByIndex(cellInx As Integer)
    ' convert cellname to buttonType and buttonnumber
    Dim btnNumber As Integer
    Dim btnType As DTO.Table.SetTypeButton.ButtonType
    GetTypeAndNumber(Me.amcButtonControl.TheGrid.Rows.Band.Columns(cellInx).Header.Caption, btnNumber, btnType)
    Me.DoDisplayButton(btnNumber, btnType)
  End Sub

#Region "Display Methods"
  ''' <summary>
  ''' True shows the empty panel in place of the detail grid and disables Clear. The Clear link also
  ''' stays disabled for a feature whose FKM deletion is not allowed.
  ''' </summary>
  Private Sub ChangeDisplay(showEmpty As Boolean)
    ' Make sure it is visible
    Me.pnlEmpty.BringToFront()
    Me.amcDisplay.Visible = Not showEmpty
    Me.pnlEmpty.Visible = showEmpty

    ' Button number and appearance
    Dim buttonNumber As Integer
    Dim buttontype As Unique.DTO.Table.SetTypeButton.ButtonType
    ' With no selection, the device's PrimaryKey is used as a Standard button number.
    If Me.SelectedAppearance Is Nothing Then
      buttonNumber = Me.ConfiguredSet.PrimaryKey
      buttontype = DTO.Table.SetTypeButton.ButtonType.Standard
    Else
      buttonNumber = Me.SelectedAppearance.ButtonNumber
      buttontype = Me.SelectedAppearance.ButtonType
    End If

    ' Disable the clear option if it is an FKM feature that cannot be deleted
    If Me.SelectedAppearance IsNot Nothing AndAlso Me.SelectedAppearance.Appearance = ButtonAppearance.AppearanceType.Feature AndAlso
       Me.ConfiguredSet.IsFkmFeature(buttonNumber, buttontype) AndAlso
       Me.ConfiguredSet.CanDeleteFkmFeature = False Then
      Me.lklClear.Enabled = False
    Else
      Me.lklClear.Enabled = Not showEmpty
    End If

  End Sub

  ''' <summary>
  ''' Each add link adds a button of its kind at the device's selected button. It then recomputes
  ''' visible fields without changing the stored display key and shows the detail grid.
  ''' </summary>
  Private Sub lklAddCpuGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lklAddCpuGroup.Click
    Me.ConfiguredSet.AddCpuButton(Me.ConfiguredSet.SelectedAppearance.ButtonNumber, Me.ConfiguredSet.SelectedAppearance.ButtonType)
    SetButtonsViewableFields(False) ' Set the acceptable fields
    ChangeDisplay(False)
  End Sub

  Private Sub lklAddFeature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lklAddFeature.Click
    Me.ConfiguredSet.AddFeatureButton(Me.ConfiguredSet.SelectedAppearance.ButtonNumber, Me.ConfiguredSet.SelectedAppearance.ButtonType)
    SetButtonsViewableFields(False) ' Set the acceptable fields
    ChangeDisplay(False)
  End Sub

  Private Sub lklAddIntercom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lklAddIntercom.Click
    Me.ConfiguredSet.AddIntercomButton(Me.ConfiguredSet.SelectedAppearance.ButtonNumber, Me.ConfiguredSet.SelectedAppearance.ButtonType)
    Me.SetButtonsViewableFields(False)
    Me.ChangeDisplay(False)
  End Sub

  Private Sub lklAddNumber_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lklAddNumber.Click
    Me.ConfiguredSet.AddNumberButton(Me.ConfiguredSet.SelectedAppearance.ButtonNumber, Me.ConfiguredSet.SelectedAppearance.ButtonType)
    Me.SetButtonsViewableFields(False)
    Me.ChangeDisplay(False)
  End Sub

  Private Sub lklClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lklClear.Click
    With Me.ConfiguredSet.SelectedAppearance
      ' Deletes the selected button at index 0 with full action processing.
      Dim success As Boolean = Me.ConfiguredSet.DeleteButton(.ButtonNumber, .ButtonType, 0, ConfiguredSetDevice.ActionProcessing.All, False, False)

      ' For the Standard button whose number equals PrimaryKey, the pane is reset only when the
      ' delete fails. For any other button, it is reset only when the delete succeeds.
      If .ButtonNumber = Me.ConfiguredSet.PrimaryKey AndAlso .ButtonType = DTO.Table.SetTypeButton.ButtonType.Standard Then
        If success Then Exit Sub
      Else
        If success = False Then Exit Sub
      End If
    End With

    ' The event arguments are unused by the handler, which clears the cell at mCellIndex and shows
    ' the empty panel.
    ConfiguredSet_ButtonDeletedInternally(Me, New ButtonChangedEventArgs(0, DTO.Table.SetTypeButton.ButtonType.Standard, 0))
  End Sub

#End Region

#End Region

End Class
