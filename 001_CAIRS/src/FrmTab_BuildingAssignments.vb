Imports Unique.CAIRS.Common

Public Class FrmTab_BuildingAssignments
    Inherits FrmGenericListDetails

#Region "Component Variables"
    ''' <summary>
    ''' Set in the constructor after InitializeComponent; Nothing until then.
    ''' </summary>
    Private WithEvents m_grdPath As Infragistics.Win.UltraWinGrid.UltraGrid
#End Region

    Public Sub New()
        '-- Pass the square bracketed global name of this Top Menu option to pick up
        '-- the correct modaility settings for the list and edit forms.
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet("Connectivity.LIST.ByBuilding", , , , , "Path Availability"), True, True)
        '-----------------------------------------------------------------
        '-- This call is required by the the WINDOWS form Designer.
        '-----------------------------------------------------------------
        InitializeComponent()

        '-----------------------------------------------------------------
        '-- Set the local variable name to point at the contained control
        '-----------------------------------------------------------------
        m_grdPath = GridControl1.uGrid
        Me.GridSearchControl1.BannerImage = My.Resources.Images.Connections_24


    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        ' The edit form reports its closing through CloseCallBack.
        Return New Frm_ConnectionPathDetailsMain(New FrmGenericEditMain.Callback(AddressOf CloseCallBack), False)

    End Function

    Protected Overrides Function EditRecordActionset() As ControlUtilities.Generic.UniqueActionSet

        ' Edit forms reuse the action set the list was built with.
        Return m_actionSet

    End Function

    Public Overrides Function GuidFieldNameInGrid() As String

        ' Rows are identified by connection, so this names the view's ConnectionGUID column.
        Return Schema.View.BuildingAssignmentList.Fields.ConnectionGUID.ToString
    End Function


End Class
