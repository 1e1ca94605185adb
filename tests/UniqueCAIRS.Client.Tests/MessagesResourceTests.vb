''' <summary>My.Resources.Messages: the client's message and caption texts, read by windows as they are built.</summary>
Public Class MessagesResourceTests

    <Fact>
    Public Sub WindowsThatReadTheMessagesAreBuilt()
        ' The billing account's related orders and configured items windows read them in InitializeComponent.
        Using frm As New CAIRS.FrmAccountRelatedOrderTroubleTaskDetail
        End Using
        Using frm As New CAIRS.FrmConfiguredItemAccountAssocDetail
        End Using
        ' The switch window's group captions and descriptions, per switch type.
        Assert.Equal(CAIRS.Frm_SwitchMain.CustomKeys.ClassOfRestrictionName(Unique.DTO.Table.Switch.SwitchType.Avaya) & " of the switch",
                     CAIRS.Frm_SwitchMain.CustomKeys.ClassOfRestrictionFormDescription(Unique.DTO.Table.Switch.SwitchType.Avaya))
        Assert.NotEqual(CAIRS.Frm_SwitchMain.CustomKeys.PortName(Unique.DTO.Table.Switch.SwitchType.EWSD), CAIRS.Frm_SwitchMain.CustomKeys.PortName(Unique.DTO.Table.Switch.SwitchType.CS2100))
    End Sub

End Class
