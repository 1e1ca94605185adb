Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' Terminal report of a connection group: the terminal connections of the group
''' (TerminalConnection.LIST.ByConnection, whose parent field is the connection GUID).
''' </summary>
Public Class FrmConnectionTerminalReport
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New UniqueActionSet("TerminalConnection.LIST.ByConnection", Nothing, Nothing, Nothing, Nothing, "Terminal Report"), False, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.GridSearchControl1.BannerImage = My.Resources.Images.Connections_24
    End Sub

End Class
