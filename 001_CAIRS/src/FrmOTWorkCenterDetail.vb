Imports Unique.Utilities.Collections
Imports System.Data.SqlClient

Imports Unique.CAIRS.BusinessComponent
Imports Unique.CoreBase.MVPBase
Imports CAIRS.Presenter.Workflow

Imports CAIRS.Presenter

Public Class FrmOTWorkCenterDetail
    Inherits FrmGenericEditDetails
    Implements WorkCenterPresenter.IView
#Region "Constructor"
    Public Sub New()
        MyBase.New(DirectCast(New Unique.CAIRS.Common.Actions.WorkCenter, Unique.CoreBase.ActionBase.IActionBasic), Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The form keeps this presenter for its whole lifetime.
        Presenter = New WorkCenterPresenter(Me)

        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region
#Region "Presenter Overrides"

    Private Property Presenter As WorkCenterPresenter 'one of the few times a form CAN keep a presenter
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid, _
                                   ByVal parentSearchGuid As System.Guid) As Boolean

        ' Always reports success, whatever Load does, and the parent search Guid is not used.
        Presenter.Load(detailRecordGuid)
        Return True
    End Function


#End Region
#Region "View Properties"
    Public ReadOnly Property WorkCenterView As Unique.CoreBase.MVPBase.IStandardView Implements WorkCenterPresenter.IView.WorkCenterView
        Get
            ' WorkCenterView returns the editor created in InitializeComponent, so it is Nothing
            ' until that call has run.
            Return Me.amcWorkCenterDetail
        End Get
    End Property
#End Region

End Class
