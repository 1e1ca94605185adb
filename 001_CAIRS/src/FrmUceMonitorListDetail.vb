Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The list of FrmUceMonitorListMain: the UCE state of each switch with its events as child rows.
''' Acknowledged events and cleared states are saved through the list's update action.
''' </summary>
Public Class FrmUceMonitorListDetail
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(FrmUceMonitorListMain.ActionSet, True, True)
    End Sub

    ''' <summary>The tree controller of the list (its grid is acknowledged row by row).</summary>
    Friend ReadOnly Property m_treeRef As UniqueGridTreeController
        Get
            Return m_treeController
        End Get
    End Property

    ''' <summary>The name of the signed-in user; written into the events this user acknowledges.</summary>
    Friend ReadOnly Property UserName As String
        Get
            Return Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.CoreUser.UserName
        End Get
    End Property

End Class
