' Grid form that lists class-of-service entries through the base list/details form, using the
' class-of-service action set with a fixed or caller-supplied caption. The tree controller the
' base creates is kept in a WithEvents field, so each new row gets the current switch GUID. A
' successful save renames one column header.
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
Public Class FrmClassOfService
    Inherits FrmGenericListDetails
    Public Sub New()
        MyBase.New(New UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchClassOfService, "Class of Service"), True, True)
        InitializeComponent()
    End Sub

    Public Sub New(ByVal customCaption As String)
        MyBase.New(New UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchClassOfService, customCaption), True, True)
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As UniqueActionSet) As UniqueGridTreeController
        m_treeController = MyBase.CreateTreeController(grid, p_actionSet)
        Return m_treeController
    End Function
    ''' <summary>
    ''' Stamps each newly added row with the GUID the list was searched by, so a new entry belongs
    ''' to the switch being shown.
    ''' </summary>
    Private Sub m_treeController_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.SwitchClassOfService.Fields.SwitchGUID.ToString, m_treeController.PrimarySearchGuid)
    End Sub
    Protected Overrides Function DoSave() As Boolean
        Dim dontUpdateCaption As Boolean
        Dim returnVal As Boolean = MyBase.DoSave
        ' When the base save fails, the header keeps its old caption and False is returned.
        If returnVal = False Then Return dontUpdateCaption
        TreeController.m_ultraGridControl.Rows.Band.Columns(Unique.CAIRS.Common.Schema.SwitchClassOfService.Fields.Class_Of_Service.ToString).Header.Caption = m_actionSet.CustomCaption
        Return returnVal
    End Function
End Class
