''' <summary>
''' Edit form for a distribution group record that, after the base class loads a record, fills a
''' member grid and lets the user mark the active member row as primary. The constructor gives the
''' base class a DistributionGroup action object and wires up the details control and dock manager.
''' LoadDetails_AfterLoad builds m_treeData on every load, and Do_SetSelectedAsPrimary reads its
''' active row, so that method relies on a load having happened first.
''' </summary>
Public Class FrmAcdGroupDetails : Inherits FrmGenericEditDetails

#Region "Public Methods"
    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.DistributionGroup(), Nothing, False)

        InitializeComponent()

        Me.amcDetails = Me.amcACDGroup
        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub
#End Region

#Region "Private Members"
    Private m_treeData As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
#End Region

#Region "Protected Members"
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' Dispose of the controller from any earlier load before replacing it, so that only one
        ' controller stays bound to the grid.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_treeData)
        Me.m_treeData = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdACDGroup.UltraGrid, _
                                    New CAIRS.ControlUtilities.Generic.UniqueActionSet("AutomaticCallDistributionMember.LIST", Nothing, Nothing, Nothing, Nothing, "Members"))
        ' Loading runs asynchronously, so the grid may still be filling when the base result is
        ' returned.
        m_treeData.LoadDataAsync(detailRecordGuid)
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function
#End Region

#Region "Public Methods"
    Public Sub Do_SetSelectedAsPrimary()
        Dim rowToUpdate As Infragistics.Win.UltraWinGrid.UltraGridRow = m_treeData.ActiveRow

        If rowToUpdate IsNot Nothing Then
            ' Both GUIDs come from the active row's cells, keyed by the view's field names.
            Dim acdMemberGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(rowToUpdate.Cells(Unique.CAIRS.Common.Schema.View.AcdMemberListDetails.Fields.GUID.ToString()).Value)
            Dim groupGUID As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(rowToUpdate.Cells(Unique.CAIRS.Common.Schema.View.AcdMemberListDetails.Fields.ACDGroupGUID.ToString()).Value)
            Dim ms As New Unique.Utilities.ModelState("DistributionGroup.UPDATE.SetAsPrimary")
            ms.HashTable("GUID") = acdMemberGuid
            ms.HashTable("GroupGUID") = groupGUID

            Dim messageShow As Boolean = False
            Try
                CAIRS.WinController.TransferControl(ms)
                messageShow = True
            Catch ex As Exception
                Dim eNew As New Exception("Unable to set the selected distribution member as the primary", ex)
                DisplayMessage.ShowErrorForm(Me, eNew, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try

            ' The reload runs whether or not the update failed, so the grid always reflects the
            ' stored data.
            m_treeData.ReloadData()
        End If
    End Sub
#End Region

End Class
