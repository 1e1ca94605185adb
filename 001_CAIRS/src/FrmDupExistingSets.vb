''' <summary>
''' Shows a list of existing phone number records in a read-only grid and lets the user pick one by
''' double-clicking a row. The constructor inspects the runtime type of the list it receives, binds
''' it to the grid, records the switch type, and runs the matching column setup before the shared
''' layout setup. That recorded switch type later decides which GUID and directory number columns
''' the double-click handler reads. After a pick, the form closes and the caller reads the choice
''' through SelectedGuid and SelectedDn.
''' </summary>
Public Class FrmDupExistingSets

    ''' <summary>
    ''' Set once in the constructor from the list type and read in the double-click handler to
    ''' choose the column names for the selected row.
    ''' </summary>
    Private _switchType As Unique.DTO.Table.Switch.SwitchType
    ''' <summary>
    ''' String form of the chosen row's GUID, filled on double-click; SelectedGuid converts it when
    ''' read.
    ''' </summary>
    Private _SelectedGuid As String = String.Empty
    Private _SelectedDn As String = String.Empty


    Public Sub New(dnList As Object)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        If dnList.GetType Is GetType(List(Of Unique.Lib.Model.Display.TdmToVoip.As5300PhoneNumberList)) Then
            _switchType = Unique.DTO.Table.Switch.SwitchType.AS5300
            gridMain.DataSource = CType(dnList, List(Of Unique.Lib.Model.Display.TdmToVoip.As5300PhoneNumberList))
            SetupAs5300Grid()
        Else
            _switchType = Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager
            gridMain.DataSource = CType(dnList, List(Of Unique.Lib.Model.Display.TdmToVoip.CiscoPhoneNumberList))
            SetupCiscoGrid()
        End If

        ' Runs after DataSource is assigned because the columns in band 0 only exist once the list
        ' is bound, and the type-specific hiding above also depends on that binding.
        SetupGeneralGrid()
    End Sub


#Region "Grid Setup"
    Private Sub SetupGeneralGrid()

        ' Each bound column is looked up again by its header caption, which relies on every
        ' caption matching its column key.
        For Each Column As Infragistics.Win.UltraWinGrid.UltraGridColumn In gridMain.DisplayLayout.Bands(0).Columns
            gridMain.DisplayLayout.Bands(0).Columns(Column.Header.Caption).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            gridMain.DisplayLayout.Bands(0).Columns(Column.Header.Caption).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            gridMain.DisplayLayout.Bands(0).Columns(Column.Header.Caption).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            gridMain.DisplayLayout.Bands(0).Columns(Column.Header.Caption).CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
            gridMain.DisplayLayout.Bands(0).Columns(Column.Header.Caption).CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Next

        gridMain.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.Vertical
        gridMain.DisplayLayout.Bands(0).Override.FixedHeaderIndicator = Infragistics.Win.UltraWinGrid.FixedHeaderIndicator.Button

        gridMain.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        gridMain.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid


        gridMain.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        gridMain.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        gridMain.DisplayLayout.MaxColScrollRegions = 1
        gridMain.DisplayLayout.MaxRowScrollRegions = 1
        gridMain.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        gridMain.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        gridMain.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        gridMain.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        gridMain.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False
        gridMain.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        gridMain.DisplayLayout.Override.CellPadding = 0
        gridMain.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        gridMain.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        gridMain.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        gridMain.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        gridMain.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        gridMain.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        gridMain.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
        gridMain.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        gridMain.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        gridMain.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        gridMain.DisplayLayout.UseFixedHeaders = True
        gridMain.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand

        ' With Dock set to Fill, the grid fills its container, so the Location and Size below do
        ' not decide its final bounds.
        gridMain.Dock = DockStyle.Fill
        gridMain.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        gridMain.Location = New Point(0, 36)
        gridMain.Size = New Size(455, 515)
        gridMain.TabIndex = 12
        gridMain.Text = "UltraGrid1"

        ' These assignments come after the earlier Override settings and replace them. Row
        ' selection becomes Single instead of None, and clicking selects cell text instead of the
        ' row.
        gridMain.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
        gridMain.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        gridMain.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
    End Sub

    Private Sub SetupAs5300Grid()
        Dim as5300Phone As New Unique.Lib.Model.Display.TdmToVoip.As5300PhoneNumberList
        ' The names must match properties of the AS5300 list item type, since the grid builds its
        ' columns from those properties.
        gridMain.DisplayLayout.Bands(0).Columns("As5300PhoneGUID").Hidden = True
        gridMain.DisplayLayout.Bands(0).Columns("SwitchGuid").Hidden = True
        gridMain.DisplayLayout.Bands(0).Columns("_MetaData").Hidden = True


    End Sub

    Private Sub SetupCiscoGrid()
        Dim ciscoPhone As New Unique.Lib.Model.Display.TdmToVoip.CiscoPhoneNumberList

        ' Same hiding as the AS5300 grid, but the GUID column here is named CiscoPhoneGUID.
        gridMain.DisplayLayout.Bands(0).Columns("CiscoPhoneGUID").Hidden = True
        gridMain.DisplayLayout.Bands(0).Columns("SwitchGuid").Hidden = True
        gridMain.DisplayLayout.Bands(0).Columns("_MetaData").Hidden = True


    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property SelectedGuid() As Guid
        Get
            ' Until a row has been double-clicked, this converts the field's initial value rather
            ' than a row's GUID.
            Return Unique.Utilities.GuidHelper.ObjectToGuid(_SelectedGuid)
        End Get
    End Property

    Public Property SelectedDn() As String
        Get
            Return _SelectedDn
        End Get
        Set(ByVal value As String)
            _SelectedDn = value
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' The row comes from the UI element the mouse last entered, not from the event arguments. If a
    ''' cell or other child element was hit, it walks up to the enclosing row element first.
    ''' </summary>
    Private Sub gridMain_DoubleClick(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles gridMain.DoubleClickRow
        Dim element As Infragistics.Win.UIElement
        element = gridMain.DisplayLayout.UIElement.LastElementEntered

        Dim RowUIElement As Infragistics.Win.UltraWinGrid.RowUIElement
        If TypeOf element Is Infragistics.Win.UltraWinGrid.RowUIElement Then
            RowUIElement = element
        Else
            RowUIElement = element.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.RowUIElement))
        End If

        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = RowUIElement.GetContext(GetType(Infragistics.Win.UltraWinGrid.UltraGridRow))

        ' The two switch types use different column names for the directory number:
        ' UserDirectoryNumber for AS5300 and DirectoryNumber for the Cisco type.
        If _switchType = Unique.DTO.Table.Switch.SwitchType.AS5300 Then
            _SelectedGuid = row.Cells("As5300PhoneGUID").Value.ToString
            SelectedDn = row.Cells("UserDirectoryNumber").Value.ToString
        ElseIf _switchType = Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager Then
            _SelectedGuid = row.Cells("CiscoPhoneGUID").Value.ToString
            SelectedDn = row.Cells("DirectoryNumber").Value.ToString
        End If

        ' Closing right after storing the values ends the dialog on the first double-click, so
        ' SelectedGuid and SelectedDn hold that row when the caller reads them.
        Me.Close()
    End Sub
#End Region

End Class
