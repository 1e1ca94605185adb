Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' Fill percentage report of a connection group: its connection paths counted by status against
''' the paths of the group (Connectivity.LIST.ByFillPercentage, which switches to the connection
''' group display when the GUID given is a connection group's).
''' </summary>
Public Class FrmConnectionFillPercentage
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New UniqueActionSet("Connectivity.LIST.ByFillPercentage", Nothing, Nothing, Nothing, Nothing, "Fill Percentage"), False, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.GridSearchControl1.BannerImage = My.Resources.Images.Connections_24
    End Sub

End Class
