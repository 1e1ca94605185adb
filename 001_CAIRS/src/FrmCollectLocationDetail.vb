Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common


Public Class FrmCollectLocationDetail
    Inherits FrmGenericEditDetails
    Public Sub New()
        ' Built on a fresh CollectLocation record, with no delete function handed in.
        MyBase.New(New CollectLocation, Nothing, True)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


End Class
