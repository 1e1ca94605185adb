Imports Unique.CoreBase
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.Common
Imports CAIRS.ControlUtilities.TabController
Imports CAIRS.WarningManager
Imports Unique.CAIRS.Common

Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS

' ******************************************************************************************
' File:			frmOtherOrdersAndTroubles.vb
' Description:	Form for the Other Orders & Troubles
' ******************************************************************************************
Public Class frmOtherOrdersAndTroubles
    Inherits CAIRSMainFormBase

#Region " Private Mebers "
    Private m_ComponentGUID As Guid
#End Region


    ''' <summary>
    ''' Positioned over the main form only after the controls exist.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Main.PositionToMainForm(Me, True)
    End Sub

    ''' <summary>
    ''' Flags there are relations with other work order or a trouble.
    ''' </summary>
    ''' <returns>True if user choose to attach the existing relationship to another work order. False Otherwise.</returns>
    Public Function ShowExistingOrdersAndTroubles(ByVal ds As DataSet) As Boolean

        ' The grid shows whatever rows the caller passes; this form runs no search of its own.
        grdRelatedOrders.InitControl(ds, False, 0, True)
        ' Modal. btnYes and btnNo set DialogResult, so closing the form any other way counts as
        ' No.
        Dim result As DialogResult = ShowDialog()

        If result = DialogResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function


    Private Sub grdRelatedOrders_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdRelatedOrders.DoubleClickRow
        Dim frmParentWorkOrderMain As New FrmParent_WorkOrderMain(Nothing, False, Nothing)
        ' Reads the "GUID" column, so the data set given to ShowExistingOrdersAndTroubles must
        ' contain one.
        Dim workOrderGuid As Guid = GuidHelper.ObjectToGuid(e.Row.Cells("GUID").Value)
        frmParentWorkOrderMain.ShowForm(workOrderGuid)
    End Sub

    ''' <summary>
    ''' Updates the text displayed in the label
    ''' </summary>
    ''' <param name="text">New Text</param>
    Public Sub UpdateLabelText(ByVal text As String)
        Label1.Text = text
    End Sub

End Class
