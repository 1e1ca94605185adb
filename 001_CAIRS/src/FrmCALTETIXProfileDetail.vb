''' <summary>
''' Shows the details of a CALTETIXProfile in a generic edit form. After the base form loads a
''' record, it fills the users grid with the related users through a tree controller that loads them
''' asynchronously for the current record's Guid.
''' </summary>
Public Class FrmCALTETIXProfileDetail
    Inherits FrmGenericEditDetails

#Region "Constructor"

    Public Sub New()
        MyBase.New(CType(New Unique.CAIRS.Common.Actions.CALTETIXProfile(), Unique.CoreBase.ActionBase.IActionBasic), Nothing, False)
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.amcDetails = Me.amcProfile
    End Sub


#End Region

#Region "Overrides"

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        ' The users grid is only reloaded when the base load succeeds, and a failure is passed on
        ' as False.
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False
        Me.LoadUserDetails()
        Return True
    End Function
#End Region

#Region "Tree Related"

    Private WithEvents m_treeUsers As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadUserDetails()
        ' Disposes any earlier controller, so each reload leaves just one controller on the grid.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.m_treeUsers)
        Me.m_treeUsers = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdUsers.UltraGrid _
                                , New ControlUtilities.Generic.UniqueActionSet("CALTETIXUser.LIST.RelatedUsers", Nothing, Nothing, Nothing, Nothing, Nothing))
        Me.m_treeUsers.UseLoadOnDemand = True
        Me.m_treeUsers.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        ' The current record's Guid value is the key for the related-users list.
        Me.m_treeUsers.LoadDataAsync(Me.GuidFieldValue)
        Me.grdUsers.RotatingCircle1.Visible = False
    End Sub

#End Region

End Class
