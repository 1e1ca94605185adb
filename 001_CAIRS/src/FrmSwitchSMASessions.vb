Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' Read-only list of the SMA sessions of a switch (SMALogging.LIST.GETSESSIONSBYSWITCH with the
''' switch's GUID), opened from the switch window's SMA history tool.
''' </summary>
Public Class FrmSwitchSMASessions
    Inherits FrmGenericListDetails

    Private ReadOnly m_switchGuid As Guid

    Public Sub New(ByVal switchGuid As Guid)
        MyBase.New(New UniqueActionSet(Unique.CAIRS.Common.Actions.SMALogging.GetSessionsBySwitch, Nothing, Nothing, Nothing, Nothing, "SMA Sessions"), False, True)
        m_switchGuid = switchGuid
        Me.Size = New Size(800, 500)
    End Sub

    ''' <summary>The sessions load when the window opens.</summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Main.PositionToMainForm(Me, True)
        LoadData(m_switchGuid)
    End Sub

End Class
