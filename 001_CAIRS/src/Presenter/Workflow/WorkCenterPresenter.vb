' Keeps the view handed to its constructor; IView exposes the work-center standard view.
' FrmOTWorkCenterDetail builds it with itself and passes record loads to Load.
Imports Unique.CAIRS.BusinessComponent
Imports Unique.CoreBase.MVPBase

Namespace Presenter.Workflow
Public Class WorkCenterPresenter

#Region "Constructor"

    Sub New(ByVal p_view As IView)
        View = p_view
    End Sub

#End Region

#Region "Get Objects"
    Private Property View As IView

#End Region

#Region "View Interface Class"

    Public Interface IView
        ReadOnly Property WorkCenterView As IStandardView
    End Interface

#End Region

#Region "Bind to / Save from view"
    Public Sub Load(WorkCenterGuid As Guid)
    End Sub

#End Region
End Class
End Namespace
