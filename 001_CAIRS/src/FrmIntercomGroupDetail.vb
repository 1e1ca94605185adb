' Form showing one record's details, built on a base detail form that is given an IntercomGroup
' action object. After each load, it builds a grid tree controller over the members grid and loads
' it with the record's Guid. The export then adds that controller under the name "Members".
Imports Unique.Utilities
Imports Unique.CAIRS

Public Class FrmIntercomGroupDetail

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.IntercomGroup(), Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        amcDetails = amcIntercomGroup
        FormLayoutVersion = 2
        Me.FormLayoutUltraDockManager = UltraDockManager1

    End Sub

#Region " Load Data Details "

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' Any controller from a previous load is disposed before a new one is bound to the same
        ' grid.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_treeData)
        m_treeData = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdIntercomMembers.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("IntercomGroupMember.LIST", Nothing, Nothing, Nothing, Nothing, "Members"))
        m_treeData.LoadDataAsync(detailRecordGuid)

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

#End Region

#Region " Adding Objects to Export "

    Private m_treeData As ControlUtilities.GridTreeController.UniqueGridTreeController

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        ' This uses the controller from the latest load, so before any load m_treeData is still
        ' Nothing.
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeData, "Members"))


    End Sub

#End Region

End Class
