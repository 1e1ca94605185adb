' Lets the user pick the TDM sets to bring into a TDM to VoIP conversion project. The constructor
' first loads the source switch into SwitchDto. It then binds a grid tree controller whose search
' is limited to that switch's GUID. Rows load asynchronously, and the DataLoaded handler connects
' the search control once they arrive. When an import is confirmed, the loaded rows, current
' search text, checkbox defaults and target switch GUID are packed into GetParams and the dialog
' closes with OK.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.DTO.Table.Switch
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports System.Data
Imports Unique
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion

Public Class FrmSearchExisitingSetsForTdmToVoipProjectImport
    Inherits Form

#Region "Variables/Constructor"

    Friend Property SwitchDto As DTOBasic

    Private WithEvents m_TreeContr As UniqueGridTreeController

    Public Sub New(ByVal fromSwitchGuid As Guid, ByVal toSwitchGuid As Guid)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ToSwitchGuid = toSwitchGuid
        ' Must run before SetupTreeController, because the switch filter reads SwitchDto.GUID; in
        ' the other order SwitchDto would still be Nothing.
        SetFromSwitchInfo(fromSwitchGuid)
        SetupTreeController()
        SetToolTips()
    End Sub

    Private Sub SetToolTips()
        ToolTip1.SetToolTip(Label1, $"These are the default options that will be applied to all sets being imported.{Environment.NewLine}These settings can be changed on an individual set basis after they're imported.")
        ToolTip1.SetToolTip(chxFacilities, $"All numbers being imported will be default to COPY the facilites information on the existing TDM set.{Environment.NewLine}This setting can be changed on an individual set basis after they're imported.")
        ToolTip1.SetToolTip(chxAccounting, $"All numbers being imported will be default to COPY the accounting information on the existing TDM set.{Environment.NewLine}This setting can be changed on an individual set basis after they're imported.")
        ToolTip1.SetToolTip(chxEquipment, $"All numbers being imported will be default to MOVE the equipment information on the existing TDM set.{Environment.NewLine}This setting can be changed on an individual set basis after they're imported.")
        ToolTip1.SetToolTip(btnImport, $"All of the above TDM sets will be imported into the TDM to VoIP project.{Environment.NewLine}Any sets already existing in the project will be ignored.")
    End Sub

#End Region

#Region "Tree Setup"

    Friend Property SearchGroupWithSwitchFilter As Unique.Utilities.Search.SearchGroup

    Private Sub SetupTreeController()
        ' Releases any controller already held in m_TreeContr before a new one is bound to
        ' UltraGrid1.
        ObjectHelper.DestroyObject(Of UniqueGridTreeController)(m_TreeContr)
        Dim uaSet As New ControlUtilities.Generic.UniqueActionSet("ConfiguredSetsLocation.LIST")

        m_TreeContr = New UniqueGridTreeController(UltraGrid1, uaSet)

        m_TreeContr.UseSearchOnDemand = True

        ' The filter keeps only rows whose SwitchGuid equals the source switch's GUID, compared as
        ' DbType.Guid, so sets on other switches never appear.
        Dim switchFilter = New Item(Unique.CAIRS.Common.Schema.View.ConfiguredSetsLocation.Fields.SwitchGuid.ToString, "=", SwitchDto.GUID, DbType.Guid)

        SearchGroupWithSwitchFilter = New Unique.Utilities.Search.SearchGroup(SearchOperator.AND)
        SearchGroupWithSwitchFilter.AddItemToSearch(switchFilter)

        Dim Temp As New List(Of UniqueModelStateItem)
        ' The search group reaches the controller as a constant model-state item under the key
        ' "SearchController_SearchGroup".
        Temp.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", SearchGroupWithSwitchFilter))
        ' Loading is asynchronous, so the grid is still empty when the constructor returns; work
        ' that needs the rows waits for DataLoaded.
        m_TreeContr.LoadDataAsync(Temp)
    End Sub

#End Region

#Region "Get From Switch Info"

    Private Sub SetFromSwitchInfo(ByVal fromSwitchGuid As Guid)
        Dim ms As New Utilities.ModelState("Switch.SELECT")
        ' The Switch.SELECT action looks the switch up by the "GUID" entry, and TransferControl
        ' leaves the result in the same hashtable under "DataSet".
        ms.HashTable("GUID") = fromSwitchGuid

        WinController.TransferControl(ms)

        SwitchDto = BuildSwitchDtoFromDatatable(DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0))
    End Sub

    Private Function BuildSwitchDtoFromDatatable(ByVal dt As DataTable) As DTOBasic
        Dim converter As New CoreBase.DTO.Transfer.TransferFromDataSet(Of DTOBasic)
        ' Only the first row is converted; an empty table makes Rows(0) throw.
        Return converter.TransferFromDataRow(dt.Rows(0))
    End Function

#End Region

#Region "Tree Events"

    Private Sub m_TreeContr_DataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_TreeContr.DataLoaded
        ' The search control is initialised only after rows exist, and it shares the same
        ' controller.
        GridSearchControl1.InitControl(m_TreeContr, False)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

#End Region

    ''' <summary>
    ''' The target VoIP switch GUID is set in the constructor and only passed on in the import
    ''' parameters.
    ''' </summary>
    Private m_ToSwitchGuid As Guid
    Private m_Params As ImportNumberParameters
    ''' <summary>
    ''' Stays Nothing unless the user confirmed an import, so callers should check for DialogResult
    ''' OK first.
    ''' </summary>
    Public ReadOnly Property GetParams As ImportNumberParameters
        Get
            Return m_Params
        End Get
    End Property

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        If MessageBox.Show($"Are you sure you would like to import these numbers into the TDM to VoIP Conversion Project?{vbNewLine}(Duplicate TDM records will be skipped)", "Import records into project?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Numbers is the controller's first loaded table as a whole, and SearchText records
            ' the band's current search text.
            m_Params = New ImportNumberParameters With {
                .Numbers = m_TreeContr.PrimaryDataSet.Tables(0),
                .SearchText = m_TreeContr.PrimaryBand.SearchText,
                .TdmSwitchDto = SwitchDto,
                .CopyFacilities = chxFacilities.Checked,
                .CopyAccounting = chxAccounting.Checked,
                .MoveEquipment = chxEquipment.Checked,
                .VoipSwitchGuid = m_ToSwitchGuid
            }
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub
End Class
