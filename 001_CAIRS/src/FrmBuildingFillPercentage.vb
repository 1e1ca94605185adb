Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' Fill percentage report of a building: the connection paths of its terminals counted used
''' against total (Connectivity.LIST.ByFillPercentage over the BuildingFillPercentage view, kept
''' to the building's rows).
''' </summary>
Public Class FrmBuildingFillPercentage
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New UniqueActionSet("Connectivity.LIST.ByFillPercentage", Nothing, Nothing, Nothing, Nothing, "Fill Percentage"), False, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.GridSearchControl1.BannerImage = My.Resources.Images.Connections_24
    End Sub

End Class
