' Grid form for the line class codes of one switch type, built on the base list/details form with
' explicit list, insert, update and delete action keys. The constructor keeps the switch type,
' which is then used both to load the list and to name columns. The tree controller is kept so
' that rows added to the grid receive the searched switch GUID. After a successful save, two
' lookup column headers take the names defined for this switch type.
Imports Unique.Utilities
Imports CAIRS.ControlUtilities


Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports System.Windows.Forms.Form
Imports Unique.DTO.Table.Switch
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.ClientCommonManip
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Public Class FrmSwitchLineClassCode
    Inherits FrmGenericListDetails
    ''' <summary>
    ''' Fixed at construction and read by LoadData and DoSave, so one form instance always works
    ''' with one switch type.
    ''' </summary>
    Private m_switchType As Unique.DTO.Table.Switch.SwitchType
    Public Sub New(ByVal switchType As SwitchType)
        MyBase.New(New UniqueActionSet("SwitchLineClassCode.LIST", Nothing, "SwitchLineClassCode.INSERT", "SwitchLineClassCode.UPDATE", "SwitchLineClassCode.DELETE", "Line Class Code"), True, True)
        InitializeComponent()
        m_switchType = switchType
    End Sub
    Protected Overloads Overrides Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As UniqueActionSet) As UniqueGridTreeController
        m_treeController = MyBase.CreateTreeController(grid, p_actionSet)
        Return m_treeController
    End Function
    ''' <summary>
    ''' A new row gets the searched switch GUID as its owning switch.
    ''' </summary>
    Private Sub m_treeController_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.SwitchLineClassCode.Fields.SwitchGUID.ToString, m_treeController.PrimarySearchGuid)
    End Sub

    ''' <summary>
    ''' Sends the search GUID under two parameter names, plus the stored switch type as a 32-bit
    ''' integer, so the list query gets both the switch and its type.
    ''' </summary>
    Public Overrides Function LoadData(searchGuid As System.Guid) As Boolean
        Dim params As New List(Of UniqueModelStateItem)
        params.Add(New UniqueModelStateItem("GUID", searchGuid, DbType.Guid, False))
        params.Add(New UniqueModelStateItem("Ambiguous_GUID", searchGuid, DbType.Guid, False))
        params.Add(New UniqueModelStateItem("SwitchType", m_switchType, DbType.Int32, False))
        Return LoadList(params)
    End Function

    Protected Overrides Function DoSave() As Boolean
        Dim dontUpdateCaption As Boolean
        Dim returnVal As Boolean = MyBase.DoSave
        ' The headers change only after a successful base save. Their names come from the labels
        ' that Frm_SwitchMain.CustomKeys gives for this form's switch type.
        If returnVal = False Then Return dontUpdateCaption
        TreeController.m_ultraGridControl.Rows.Band.Columns(Unique.CAIRS.Common.Schema.SwitchLineClassCode.Fields.ClassOfServiceGUID.ToString).Header.Caption = Frm_SwitchMain.CustomKeys.ClassOfServiceName(m_switchType)
        TreeController.m_ultraGridControl.Rows.Band.Columns(Unique.CAIRS.Common.Schema.SwitchLineClassCode.Fields.ClassOfRestrictionGUID.ToString).Header.Caption = Frm_SwitchMain.CustomKeys.ClassOfRestrictionName(m_switchType)
    End Function
End Class
