Namespace UI

    ''' <summary>
    ''' The main window: a navigation panel of groups; painting can be held while content changes.
    ''' </summary>
    Public Class ShellForm
        Inherits Form

        Public navPanel As New NavigationPanel()
        Private m_lockCount As Integer

        Public Sub New()
            navPanel.Dock = DockStyle.Left
            Controls.Add(navPanel)
        End Sub

        ''' <summary>
        ''' Holds layout until the matching UnLockWindowUpdate.
        ''' </summary>
        Public Sub LockWindowUpdate()
            m_lockCount += 1
            SuspendLayout()
        End Sub

        Public Sub UnLockWindowUpdate()
            If m_lockCount = 0 Then Return
            m_lockCount -= 1
            ResumeLayout(True)
            If m_lockCount = 0 Then Invalidate(True)
        End Sub

    End Class

    ''' <summary>
    ''' The navigation panel: one tab per group.
    ''' </summary>
    Public Class NavigationPanel
        Inherits TabControl

        Public Sub ActivateGroup(Optional p_groupIndex As Integer = 0)
            If p_groupIndex >= 0 AndAlso p_groupIndex < TabPages.Count Then SelectedIndex = p_groupIndex
        End Sub

    End Class

End Namespace
