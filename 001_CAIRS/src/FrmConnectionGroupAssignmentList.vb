' Lists connection path assignments in a grid, building the base list form from an action set
' keyed by listActionKey with a fixed title, opening records in Frm_ConnectionPathDetailsMain and
' naming PathGUID as the row key column.
Imports Infragistics.Win.UltraWinToolbars
Imports CAIRS.My.Resources
Imports Unique.CAIRS.DAO
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.General
Imports Unique.CAIRS.Common
Public Class FrmConnectionGroupAssignmentList
    Inherits FrmGenericListDetails
    Private WithEvents m_grdPath As Infragistics.Win.UltraWinGrid.UltraGrid

    Public Sub New(Optional ByVal listActionKey As String = "Connectivity.LIST.ByConnectionGroup")
        ' Only the list action key and title are supplied; the other four action slots are
        ' Nothing.
        MyBase.New(New UniqueActionSet(listActionKey, Nothing, Nothing, Nothing, Nothing, "Connection Path Assignments"), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_grdPath = GridControl1.uGrid
        GridSearchControl1.BannerImage = Images.Connections_24
    End Sub
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New Frm_ConnectionPathDetailsMain(AddressOf Me.CloseCallBack, False)
    End Function
    Protected Overrides Function EditRecordActionset() As UniqueActionSet
        Return m_actionSet
    End Function

    Public Overrides Function GuidFieldNameInGrid() As String
        ' ToString on the enum member gives its name, PathGUID, which is returned as the grid
        ' column holding each record's key.
        Return CType(Schema.View.ConnectionPathAssignmentList.Fields.PathGUID, Schema.View.ConnectionPathAssignmentList.Fields).ToString
    End Function
End Class
