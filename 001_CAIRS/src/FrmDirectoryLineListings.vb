' Runs the list-and-detail screen for the "Multiple Listings" action set, built on the generic
' list-details form. When a row is added to the top band of the grid tree, it fills in that new
' row's set GUID and publish option.
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities.DateTime
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Validator

Imports Unique.Cairs.WinForm

Partial Public Class FrmDirectoryLineListings
    Inherits FrmGenericListDetails

    Public Sub New()

        ' The two True flags go to the FrmGenericListDetails constructor. The action set must
        ' exist before InitializeComponent runs.
        MyBase.New(New UniqueActionSet(New Actions.DirectoryLineListings, "Multiple Listings"), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub m_treeController_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
        ' Only rows added to the primary band are filled in. Rows in child bands are left as
        ' entered.
        If e.uniqueBand Is m_treeController.PrimaryBand Then
            ' Ties the new listing to the GUID that the tree's primary search is filtered on.
            e.rowManagerForNewRow.UpdateFieldIfFound(Schema.DirectoryLineListings.Fields.Set_Main_Guid.ToString, m_treeController.PrimarySearchGuid)
            ' Every new listing starts with the FrozenCopy publish option.
            e.rowManagerForNewRow.UpdateFieldIfFound(Schema.DirectoryLineListings.Fields.Published.ToString, Schema.DirectoryLine.Publish_Options.FrozenCopy)

        End If
    End Sub
End Class
