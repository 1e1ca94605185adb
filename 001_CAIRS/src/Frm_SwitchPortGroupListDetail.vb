Imports Unique.CAIRS.Common

''' <summary>
''' Record window of a switch port group (Actions.PortGroup), opened from Frm_SwitchPortGroupList:
''' Show loads the group given to the constructor, or a new group when none was given.
''' </summary>
Public Class Frm_SwitchPortGroupListDetail
    Inherits FrmGenericEditMain

    Private ReadOnly m_portGroupGuid As Guid

    Public Sub New(ByVal p_callBack As Callback, Optional ByVal portGroupGuid As Guid = Nothing)
        MyBase.New(p_callBack, New Actions.PortGroup, New ControlUtilities.UltraToolbar.ToolHelper("Port Group", 0L), Nothing)
        m_portGroupGuid = portGroupGuid
    End Sub

    ''' <summary>Loads the port group (or a new one) and shows the window.</summary>
    Public Shadows Sub Show()
        ShowForm(m_portGroupGuid)
    End Sub

End Class
