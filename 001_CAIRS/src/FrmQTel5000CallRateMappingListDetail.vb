' Builds a list-detail form for QTel call data rate mappings and points the inherited grid and
' search references at the embedded report grid's controls.
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Actions

Public Class FrmQTel5000CallRateMappingListDetail
  Inherits FrmGenericListDetails

  Public Sub New()
    MyBase.New(New UniqueActionSet(New QTelCallDataRateMapping, Nothing), False, False)
    InitializeComponent()

    ' This runs after InitializeComponent, which creates ReportGridControl1, so its child controls
    ' exist by this point.
    GridControl1 = ReportGridControl1.grdPickList
    GridSearchControl1 = ReportGridControl1.GridSearchControl1
    GridSearchControl1.BannerLabelText = String.Empty

  End Sub


End Class
