' A modal dialog that lists circuit name templates and returns a generated circuit name. The
' constructor loads every template into the grid. Double-clicking a row generates a name from that
' template, and the dialog closes with OK only if the name is available. ShowSelectName shows the
' dialog and returns the chosen name, or an empty string.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports System.Data.SqlClient
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win.UltraWinGrid

Public Class frm_CircuitNameTemplateSelector
    Inherits CAIRSMainFormBase

    Public Sub New()
        InitializeComponent()
        ' The grid is filled during construction, before the dialog is shown.
        SetUpForm()
    End Sub


#Region "Members"
    Dim frmParent As FrmCircuitDetail
    Private WithEvents SelectTreeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Dim actionSet As UniqueActionSet
    Dim m_nameSelected As String
#End Region

#Region "Form Methods"
    Private Sub SetUpForm()
        actionSet = New UniqueActionSet("CircuitNameTemplate.LIST", Nothing, Nothing, Nothing, Nothing, Nothing)
        SetupListTree(actionSet)
    End Sub


    Private Sub SetupListTree(ByVal actionSet As UniqueActionSet)
        Dim CriteriaList As New List(Of Unique.Utilities.UniqueModelStateItem)

        SelectTreeController = CreateTreeController(grdObjectList.uGrid(), actionSet)
        ' With search-on-demand off, LoadData with an empty criteria list fetches all templates at
        ' once.
        SelectTreeController.UseSearchOnDemand = False

        SelectTreeController.LoadData(CriteriaList)
    End Sub

    Private Function CreateTreeController(ByVal grid As UltraGrid, _
                                                     ByVal p_actionSet As UniqueActionSet) As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

        Dim newTreeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
        newTreeController = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grid, p_actionSet)
        newTreeController.PrimaryBand.BandCaption = p_actionSet.CustomCaption
        newTreeController.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.False

        Return newTreeController

    End Function

    ''' <summary>
    ''' The template GUID is read from the double-clicked row's data. If the generated name is
    ''' taken, nothing is set and the dialog stays open so another row can be chosen.
    ''' </summary>
    Private Sub SelectRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles SelectTreeController.DoubleClickRow
        Dim ID As Guid = CType(e.RowManager(CType(CircuitNameTemplate.Fields.AutoCircuitNameTemplateGuid, System.Enum).ToString), Guid)
        Dim autoNamer As New AutoCircuitName(ID)
        Dim name As String = autoNamer.GetCircuitName()
        If autoNamer.NameAvailable(name) Then
            m_nameSelected = name
            ' Setting DialogResult on a modal form closes it, and ShowDialog then returns OK.
            Me.DialogResult = DialogResult.OK
        Else
            'use default behavior
        End If
    End Sub

    ''' <summary>
    ''' Closing or cancelling the dialog gives String.Empty, so callers must treat an empty result
    ''' as no selection.
    ''' </summary>
    Public Function ShowSelectName() As String
        If Me.ShowDialog() = DialogResult.OK Then
            Return m_nameSelected
        End If
        Return String.Empty
    End Function
#End Region

End Class
