' Shows the portal calls grouped by call type in a generic list-and-details form, built from a
' UniqueActionSet over PortalCallsByCallType.
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

Public Class FrmBillReportCalls
    Inherits FrmGenericListDetails

#Region "Constructors"
    Public Sub New()
        MyBase.New(New UniqueActionSet(New PortalCallsByCallType, "Calls by type"), True, True)
        InitializeComponent()
    End Sub
#End Region

#Region "Overrides"
    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As UniqueGridTreeController, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        ' Only defers to the base, so the grid tree controller keeps the base setup.
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)

    End Sub
#End Region


End Class
