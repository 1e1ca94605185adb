' Edits a switch record and two things tied to it: its list of connections, and a separate set of
' switch-specific settings. When a record loads, the form starts an asynchronous load of the
' settings for the current switch type and builds a grid tree controller that lists and edits the
' switch's connections. m_modelSwitchSpecific holds the latest settings load and is shared by the
' load, the switch-type change handler and the save path. Saving writes the switch-specific
' settings before the base save runs. The grid adds an "SMA" button column, which checks a
' connection's fields before asking the parent form to open it.
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Meta
Imports System.Data
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.DialogForms
Imports CAIRS.ControlUtilities
Imports Infragistics.Win
Imports Unique.SwitchAPI.Foundation.Switch
Imports Unique.CairsAPINet.API

Public Class FrmSwitchConnectionDetails
    Inherits FrmGenericEditDetails

    Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' The base receives the model action names for loading, inserting, selecting and updating
        ' a switch, plus the caller's delete delegate.
        MyBase.New("Switch.INSERT.BEGIN", "Switch.INSERT", "Switch.SELECT", "Switch.UPDATE", deleteFunction, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' m_grid is declared WithEvents, so this assignment is what attaches the ClickCellButton
        ' and InitializeRow handlers to the inner grid.
        m_grid = Me.GridControl1.UltraGrid

        'required call
        Me.amcDetails = amcSubFormDerived
        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Objects"

    Private ReadOnly Property FrmSwitchMain() As Frm_SwitchMain
        Get
            ' DirectCast throws if the parent is some other form type; it gives Nothing when the
            ' form has no parent form.
            Return DirectCast(Me.ParentForm, Frm_SwitchMain)
        End Get
    End Property

    Private WithEvents m_grid As UltraGrid
    ''' <summary>
    ''' The switch GUID the connection list is built for; new connection rows and the details dialog
    ''' both use it.
    ''' </summary>
    Private m_thisGUID As Guid

    Private WithEvents m_treeController As UniqueGridTreeController

    ''' <summary>
    ''' The most recent switch-specific load request, or its returned model once it has finished.
    ''' Its "SwitchType" entry decides whether a reload is needed and whether an async result is
    ''' still current.
    ''' </summary>
    Private m_modelSwitchSpecific As ModelState

    Protected m_searchGuid As Guid

    Protected m_Settings As CAIRSDetailsListForm.TabListHelper

#End Region

#Region "LoadDetails"

    ''' <summary>
    ''' Starts the asynchronous switch-specific load first, so it runs while the connection grid is
    ''' built. The return value is whether the connection data loaded.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        LoadSwitchSpecificConfiguration()

        Me.m_thisGUID = detailRecordGuid

        'LoadList
        m_treeController = New UniqueGridTreeController(GridControl1.UltraGrid, New ConnectionBandManager(detailRecordGuid))

        Me.m_treeController.PrimaryBand.BandCaption = "Connections"
        ' Rows in the primary band may be deleted, which lets the grid remove connections
        ' directly.
        Me.m_treeController.m_ultraGridControl.Rows.Band.Override.AllowDelete = DefaultableBoolean.True
        GridSearchControl1.BannerImage = My.Resources.Images.Connections_configuration_24
        GridSearchControl1.BannerLabelText = "Connections"
        GridSearchControl1.InitControl(Me.m_treeController, False)
        Return Me.m_treeController.LoadData(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Loads the settings only when the switch type differs from the last request. The first call
    ''' always loads, because m_modelSwitchSpecific starts as Nothing.
    ''' </summary>
    Private Sub LoadSwitchSpecificConfiguration()
        Dim switchType As Unique.DTO.Table.Switch.SwitchType = GetSwitchType()
        Dim switchGuid As Guid = Me.GuidFieldValue

        '"SwitchSpecificConfig.LIST"
        Dim modelLoad As ModelState = New ModelState("SwitchSpecificConfig.LIST")
        modelLoad.HashTable("SwitchType") = switchType
        modelLoad.HashTable("GUID") = switchGuid

        ' If the type is the same as the last request, the data already shown or on its way is
        ' still valid, so no new call is made.
        If SwitchSpecificSettingsDiffer(modelLoad) = False Then Return

        Me.amcSwitchSpecific.TurnOnWait()
        ' The request is stored before the async call, so a switch-type change made while it runs
        ' replaces it and the older reply can be told apart.
        Me.m_modelSwitchSpecific = modelLoad
        WinController.TransferControlAsync(modelLoad, AddressOf Me.AfterLoadSwitchSpecificConfig)
    End Sub

    Private Function GetSwitchType() As Unique.DTO.Table.Switch.SwitchType
        ' A missing or non-byte cell value falls back to 0 before the cast, so this never throws
        ' on a bad type value.
        Return DirectCast(ConvHelper.TryByte(Me.amcSubFormDerived.CurrentCellValue(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Type.ToString), CByte(0)), Unique.DTO.Table.Switch.SwitchType)
    End Function

    ''' <summary>
    ''' Callback for the async load. A reply whose SwitchType no longer matches the stored request
    ''' is stale. For example, if the type changed from A to B before A's reply arrived, the reply
    ''' for A is dropped and the wait indicator stays on for B's load.
    ''' </summary>
    Private Sub AfterLoadSwitchSpecificConfig(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        If SwitchSpecificSettingsDiffer(e) Then Return

        m_modelSwitchSpecific = e
        amcSwitchSpecific.TurnOffWait()
        amcSwitchSpecific.Initialize(e, 0, Nothing)

        ' A new record has no stored settings row, so defaults are filled in here. Only the
        ' Unified_Communications_Manager type has defaults; any other type gets a warning instead.
        If amcSwitchSpecific.IsNewRecord Then
            Dim switchType As Unique.DTO.Table.Switch.SwitchType = GetSwitchType()

            If switchType = Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager Then
                amcSwitchSpecific.CurrentCellValue(Unique.CAIRS.Common.Schema.SwitchSettingsCisco.Fields.SwitchGuid.ToString) = Me.GuidFieldValue
                amcSwitchSpecific.CurrentCellValue(Unique.CAIRS.Common.Schema.SwitchSettingsCisco.Fields.CanAutoResetDisabledPorts.ToString) = True
                amcSwitchSpecific.CurrentCellValue(Unique.CAIRS.Common.Schema.SwitchSettingsCisco.Fields.UseEnablePasswordForV2.ToString) = False
                amcSwitchSpecific.CurrentCellValue(Unique.CAIRS.Common.Schema.SwitchSettingsCisco.Fields.ScanSerialDigAuthorizeStrings.ToString) = True
            Else
                DisplayMessage.Show("Switch-specific data not properly initialized.  Errors may occur during save.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Compares only the SwitchType entries as strings. The GUID is ignored, so a request for
    ''' another switch of the same type counts as unchanged.
    ''' </summary>
    Private Function SwitchSpecificSettingsDiffer(ByVal modelLoad As ModelState) As Boolean
        If Me.m_modelSwitchSpecific Is Nothing Then Return True

        Dim switchType = m_modelSwitchSpecific.HashTable("SwitchType").ToString

        If switchType <> modelLoad.HashTable("SwitchType").ToString Then Return True

        Return False
    End Function

#End Region

#Region "Reload Connection List"

    ''' <summary>
    ''' Centralized function for retrieving the datset tables+row that are being displayed.
    ''' </summary>
    ''' <value>The data set for list.</value>
    ''' <remarks></remarks>
    Public ReadOnly Property DataSetForList() As System.Data.DataSet
        Get
            Return m_treeController.PrimaryBand.BandDataSet
        End Get
    End Property

    ''' <summary>
    ''' Reading gives the detail record's GuidFieldValue. Writing only stores m_searchGuid, and
    ''' LoadList also sets that field.
    ''' </summary>
    Public Property SearchGuid() As Guid
        Get
            Return Me.GuidFieldValue
        End Get
        Set(ByVal Value As Guid)
            m_searchGuid = Value
        End Set
    End Property

    Public Sub ReloadConnctionList()
        LoadList(SearchGuid)
    End Sub

    ''' <summary>
    ''' Rebuilds the tree controller and reloads the connections for searchGuid. It returns True
    ''' only when LoadData succeeds and the search control is initialised. Exceptions are shown to
    ''' the user, not rethrown.
    ''' </summary>
    Public Function LoadList(ByVal searchGuid As Guid) As Boolean
        Me.m_searchGuid = searchGuid
        ' Reset first, so any exception caught below leaves the result False.
        m_isLoaded = False
        Try
            ' An empty GUID keeps the previous switch GUID for the band manager but is still
            ' passed to LoadData below.
            If m_searchGuid <> Guid.Empty Then
                m_thisGUID = m_searchGuid
            End If

            Me.m_treeController = New UniqueGridTreeController(GridControl1.UltraGrid, New ConnectionBandManager(m_thisGUID))

            Me.m_treeController.PrimaryBand.BandCaption = "Connections"

            If m_treeController.LoadData(Me.m_searchGuid) Then
                'LoadList

                GridSearchControl1.BannerImage = My.Resources.Images.Connections_configuration_24
                GridSearchControl1.BannerLabelText = "Connections"
                Me.GridSearchControl1.InitControl(Me.m_treeController, False)
                m_isLoaded = True
            Else
                m_isLoaded = False
            End If
        Catch ex As UniqueException
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")

        Catch ex As System.Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
        Return m_isLoaded
    End Function

#Region "Grid Specific/Controller"

    Public ReadOnly Property RowNumberInGrid() As Integer
        Get
            Return Me.GridControl1.UltraGrid().Rows.Count
        End Get
    End Property

    Public ReadOnly Property SelectedRowsInGrid() As SelectedRowsCollection
        Get
            Return Me.GridControl1.UltraGrid().Selected.Rows
        End Get
    End Property

    ''' <summary>
    ''' Walks the top-level grid rows and returns the GUID of the first activated one. With no
    ''' activated row, the default Guid (Guid.Empty) is returned, which the callers below treat as
    ''' "nothing selected".
    ''' </summary>
    Public Function SelectedGuid() As Guid
        Dim guidresult As Guid
        For Each row As UltraGridRow In Me.GridControl1.UltraGrid.Rows
            If (row.Activated) Then
                guidresult = Me.SelectedGuidInRow(row)
                Exit For
            End If
        Next
        Return guidresult
    End Function

    Public Overridable Function GuidFieldNameInGrid() As String
        Return "GUID"
    End Function

    ''' <summary>
    ''' DirectCast needs the cell to hold a Guid. A DBNull or any other value type throws here.
    ''' </summary>
    Public Overridable Function SelectedGuidInRow(ByVal row As UltraGridRow) As Guid
        Return DirectCast(row.Cells(Me.GuidFieldNameInGrid).Value, Guid)
    End Function

#End Region

#Region "List-Specific Delete and Create"

    ''' <summary>
    ''' Returns true on a successful delete.
    ''' </summary>
    Public Function DeleteSelectedRecord(ByVal frmOwner As Form, Optional ByVal showWarning As Boolean = True) As Boolean
        ' Guid.Empty means no row is active; the user is told, and nothing is deleted.
        Dim recordGuid As Guid = SelectedGuid()
        If recordGuid = Guid.Empty Then
            DisplayMessage.Show("Please select an item to delete.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Dim isSuccess As Boolean = ExecuteDeleteRecord(recordGuid, frmOwner, showWarning)
        If isSuccess Then
            ' The list is reloaded only after a successful delete, so the grid never drops a row
            ' that still exists.
            LoadList(Me.SearchGuid)
        End If
        Return isSuccess
    End Function

    ''' <summary>
    ''' Returns the active row's GUID for editing, or Guid.Empty after telling the user nothing is
    ''' selected.
    ''' </summary>
    Public Function HasSelectedRecord(ByVal frmOwner As Form, Optional ByVal showWarning As Boolean = True) As Guid
        Dim recordGuid As Guid = SelectedGuid()
        If recordGuid = Guid.Empty Then
            DisplayMessage.Show("Please select an item to edit.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return Guid.Empty
        End If

        Return recordGuid
    End Function

    ''' <summary>
    ''' Returns true on a successful delete.
    ''' </summary>
    Friend Overridable Function ExecuteDeleteRecord(ByVal recordGuid As Guid, ByVal ownerForm As Form, Optional ByVal showWarning As Boolean = True) As Boolean
        ' When showWarning is False, the confirmation is skipped and the delete goes ahead at
        ' once.
        If showWarning = True Then

            If DisplayMessage.Show("Are you sure you want to delete the selected connection?", "Delete Connection", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        Dim modelDelete As ModelState = New ModelState("SwitchConnection.DELETE")
        modelDelete.HashTable.Add("GUID", recordGuid)

        ' The delete runs synchronously through the controller with this form as owner, and its
        ' Boolean result is passed straight back.
        Return WinController.TransferControl(modelDelete, Me, True)
    End Function

#End Region

#End Region

#Region "SMA Column"

    ''' <summary>
    ''' The SMA column holds "SMA" only for dedicated connections (set in InitializeRow). Clicking
    ''' any other cell button shows a message and stops there.
    ''' </summary>
    Private Sub m_grid_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_grid.ClickCellButton
        If Not e.Cell.Value Is Nothing AndAlso e.Cell.Value.ToString = "SMA" Then
            Dim nSwitchConnection As New Unique.CAIRS.Common.Schema.SwitchConnection
            ' The connection GUID column name comes from the schema helper rather than the literal
            ' "GUID" used elsewhere in this form.
            Dim scGuidFieldName As String = nSwitchConnection.Fn(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Guid, False)
            Dim scGuid As Guid = DirectCast(e.Cell.Row.Cells(scGuidFieldName).Value, Guid)
            If CheckSMAConnection(scGuid) Then
                FrmSwitchMain.OpenSMAConnection(scGuid)
            End If
        Else
            DisplayMessage.Show("This is not a dedicated SMA connection")
        End If
    End Sub

    ''' <summary>
    ''' Reloads the connection from the store and returns True only when all fields its connection
    ''' type needs are non-null. For example, an IP connection with an address but a DBNull port
    ''' fails and shows the IP message. A LoginOnly type, or a type not listed, leaves the Select
    ''' without a Return, so the function gives the default False.
    ''' </summary>
    Private Function CheckSMAConnection(ByVal conGuid As Guid) As Boolean
        Dim modelSelect As New ModelState("SwitchConnection.SELECT")
        modelSelect.HashTable.Add("GUID", conGuid)
        Try
            ' On any exception the model holds no usable DataSet, so the error is shown and False
            ' is returned before the result is read.
            WinController.TransferControl(modelSelect)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try

        ' The select action places its result in the model's "DataSet" entry. Only the first row
        ' of the SwitchConnection table is checked.
        Dim ds As DataSet = DirectCast(modelSelect.HashTable("DataSet"), DataSet)

        If ds.Tables(Unique.CAIRS.Common.Schema.SwitchConnection.TblName).Rows.Count < 1 Then
            DisplayMessage.Show("Please set up this connection")
            Return False
        Else
            Dim row As DataRow = ds.Tables(Unique.CAIRS.Common.Schema.SwitchConnection.TblName).Rows(0)
            ' The stored value is converted to a byte and then to the enum. A DBNull here would
            ' throw.
            Dim conType = CType(CByte(row.Item(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Connection_Type.ToString)), Unique.DTO.Table.SwitchConnection.ConnectionType)
            Select Case conType
                Case Unique.DTO.Table.SwitchConnection.ConnectionType.CommPort
                    If row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Comm_Port.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Baud_Rate.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Data_Bits.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Stop_Bits.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Use_RTS.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Use_XOn_XOff.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Parity.ToString) IsNot DBNull.Value Then
                        Return True
                    Else
                        DisplayMessage.Show("This serial port connection type is not set up correctly. Please open this connection and fill out the port number, baud rate, parity, data bits, stop bits, RTS, and XonXoff fields.")
                        Return False
                    End If
                Case Unique.DTO.Table.SwitchConnection.ConnectionType.IP
                    If row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.IP_Address.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.IP_Port.ToString) IsNot DBNull.Value Then
                        Return True
                    Else
                        DisplayMessage.Show("This IP connection type is not set up correctly. Please open this connection and fill out the IP and Port fields.")
                        Return False
                    End If
                Case Unique.DTO.Table.SwitchConnection.ConnectionType.IP_SSH
                    If row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.IP_Address.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.IP_Port.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.User_Name.ToString) IsNot DBNull.Value AndAlso _
                    row(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Access_Code.ToString) IsNot DBNull.Value Then
                        Return True
                    Else
                        DisplayMessage.Show("This IP_SSH connection type is not set up correctly. Please open this connection and fill out the IP, Port, User Name, and Access Code fields.")
                        Return False
                    End If
                Case Unique.DTO.Table.SwitchConnection.ConnectionType.LoginOnly
                    DisplayMessage.Show("Connection types of 'LoginOnly' are not supported by SMA")
            End Select
        End If
    End Function

    ''' <summary>
    ''' After every data load, makes sure column 0 of the top band is the SMA button column. The
    ''' Exists check stops repeated loads from inserting a second column.
    ''' </summary>
    Private Sub m_treeController_DataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeController.DataLoaded
        Dim band As UltraGridBand = Me.m_grid.DisplayLayout.Bands(0)
        Dim column As UltraGridColumn
        If Not band.Columns.Exists("SMA") Then
            column = band.Columns.Insert(0, "SMA")
        Else
            column = band.Columns("SMA")
        End If
        column.Style = ColumnStyle.Button
        column.Width = 100
        column.LockedWidth = True
        column.ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        column.CellDisplayStyle = CellDisplayStyle.FullEditorDisplay
    End Sub

    ''' <summary>
    ''' Runs for each row as it is initialised. It writes the SMA cell text from Dedicated_SMA,
    ''' treating DBNull as not dedicated, and the click handler checks this text.
    ''' </summary>
    Private Sub m_grid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles m_grid.InitializeRow
        e.Row.Cells("SMA").Appearance.TextHAlign = HAlign.Center
        If Not e.Row.Cells(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Dedicated_SMA.ToString).Value Is DBNull.Value AndAlso _
            CBool(e.Row.Cells(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.Dedicated_SMA.ToString).Value) Then
            e.Row.Cells("SMA").Value = "SMA"
        Else
            e.Row.Cells("SMA").Value = Nothing
        End If
    End Sub

#End Region

#Region "Instantiate Details form - Create and Edit"
    ''' <summary>
    ''' Opens the connection editor as a modal dialog for the double-clicked row. It passes the
    ''' switch GUID, the list's first table, the row GUID and a delegate to ReloadConnctionList so
    ''' the dialog can refresh this grid.
    ''' </summary>
    Private Sub m_treeController_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeController.DoubleClickRow
        Dim selectedGuid As Guid = DirectCast(e.UltraGridArgs.Row.Cells("GUID").Value, Guid)
        Dim detailsForm As Frm_SwitchConnectionDetails
        detailsForm = New Frm_SwitchConnectionDetails(m_thisGUID, Me.DataSetForList.Tables(0), selectedGuid, New Frm_SwitchConnectionDetails.ReloadConnectionListDelegate(AddressOf ReloadConnctionList))
        detailsForm.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        detailsForm.Dispose()
    End Sub

#End Region

#Region "API Implementation"
    ''' <summary>
    ''' Converts the loaded connection rows to DTOs and returns the first one, in list order, whose
    ''' IP address is filled in. It stamps that one with this switch's GUID. If there are no rows,
    ''' or none has an IP address, it throws ApplicationException.
    ''' </summary>
    Friend Function GetFirstConnection() As Unique.DTO.Table.SwitchConnection.DTOBasic
        Dim ds As DataSet = Me.m_treeController.PrimaryDataSet

        Dim cTransfer As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.SwitchConnection.DTOBasic)
        Dim listOfConnections As List(Of Unique.DTO.Table.SwitchConnection.DTOBasic) = cTransfer.TransferFromDataSet(ds)

        For Each connection As Unique.DTO.Table.SwitchConnection.DTOBasic In listOfConnections
            If Not ModelHelper.IsIPAddressFieldFilledOut(connection) Then Continue For
            connection.SwitchGUID = Me.GuidFieldValue
            Return connection
        Next

        Throw New ApplicationException("There are no connections defined for this switch that contain an IP Address.  Please enter a switch connection with an IP Address before proceeding.")
    End Function

#End Region

#Region "Alert LoadConfig after SwitchType is changed"

    ''' <summary>
    ''' Changing the switch type in the main record grid triggers a settings reload.
    ''' LoadSwitchSpecificConfiguration itself skips the call if the type matches the last request.
    ''' </summary>
    Private Sub amcSubFormDerived_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcSubFormDerived.GridAfterCellUpdate
        If e.Cell.Column.Key = Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Type.ToString Then
            LoadSwitchSpecificConfiguration()
        End If
    End Sub

#End Region

#Region "Save"
    ''' <summary>
    ''' The form counts as changed when either the base record or the switch-specific settings have
    ''' pending edits.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then Return True
            If HasChangesSwitchSpecificConfig Then Return True

            Return False
        End Get
    End Property

    ''' <summary>
    ''' The switch-specific settings are saved first, using insert or update by whether their row is
    ''' new. If that save fails, False is returned and the base AfterSave step is skipped.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If HasChangesSwitchSpecificConfig Then
            If Me.amcSwitchSpecific.IsNewRecord Then
                If amcSwitchSpecific.Save("SwitchSpecificConfig.INSERT", True, True) = False Then Return False
            Else
                If amcSwitchSpecific.Save("SwitchSpecificConfig.UPDATE", True, True) = False Then Return False
            End If
        End If


        Return MyBase.SaveDetails_AfterSave()
    End Function

    ''' <summary>
    ''' Returns False when no settings load has been made, when the load failed, or when it returned
    ''' no DataSet. In each of these cases there is nothing loaded to save.
    ''' </summary>
    Private ReadOnly Property HasChangesSwitchSpecificConfig() As Boolean
        Get
            If Me.m_modelSwitchSpecific Is Nothing Then Return False
            If Me.m_modelSwitchSpecific.Exception IsNot Nothing Then Return False

            Dim result As Object = m_modelSwitchSpecific.HashTable("DataSet")
            If result Is Nothing Then Return False
            If Me.amcSwitchSpecific.HasChanges = False Then Return False

            Return True
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Custommed manager in case any special handlings required in future for a defualt band behavior
    ''' </summary>
    ''' <remarks></remarks>
    Private Class ConnectionBandManager
        Inherits ZenleMexBand.UniqueBandManager
        Public Sub New(ByVal p_buildingGuid As Guid)
            ' The row factory receives the GUID given here. LoadDetails_AfterLoad and LoadList
            ' pass the switch GUID, so each new connection row is linked to this switch.
            MyBase.New(MyActionSet, New ConnectionRowFactory(p_buildingGuid))
        End Sub

        Private Shared Function MyActionSet() As UniqueActionSet
            ' Only the list, insert and update action names are given; the other slots are
            ' Nothing. Deletes from this form go through ExecuteDeleteRecord with
            ' "SwitchConnection.DELETE".
            Dim r As New UniqueActionSet("SwitchConnection.LIST", Nothing, "SwitchConnection.INSERT", "SwitchConnection.UPDATE", Nothing, Nothing)
            Return r
        End Function

        Private Class ConnectionRowFactory
            Inherits UniqueRowManagerFactory
            Private m_switchgGuid As Guid
            Public Sub New(ByVal p_switchGuid As Guid)
                m_switchgGuid = p_switchGuid
            End Sub

            ''' <summary>
            ''' Lets the base factory create the row manager, then fills the new row's SwitchGuid
            ''' field, if the row has one, with the GUID given to the constructor.
            ''' </summary>
            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As UniqueRowManager
                Dim result As UniqueRowManager = MyBase.CreateRowManagerForNewRow(newRow)

                Dim cSwitch As New Unique.CAIRS.Common.Schema.SwitchConnection

                'Default switch guid for the new connection
                result.UpdateFieldIfFound(cSwitch.Fn(Unique.CAIRS.Common.Schema.SwitchConnection.Fields.SwitchGuid, False), m_switchgGuid)

                Return result
            End Function
        End Class

    End Class
End Class
