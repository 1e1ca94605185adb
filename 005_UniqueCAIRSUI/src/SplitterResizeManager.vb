''' <summary>
''' On each Resize, arms a 10 ms timer once; its Elapsed handler moves the splitter one pixel down
''' and back up, so the distance ends unchanged. m_needResize merges repeated resizes into one
''' pending tick, and m_inHere blocks reentry.
''' </summary>
Public Class SplitterResizeManager
    Dim WithEvents g_tmrResize As System.Timers.Timer
    Dim WithEvents m_SplitControl As SplitContainer
    Dim m_needResize As Boolean
    Dim m_inHere As Boolean
    Sub New(ByVal p_SplitControl As SplitContainer)
        m_SplitControl = p_SplitControl
        g_tmrResize = New System.Timers.Timer
        g_tmrResize.Enabled = False
        ' Raises Elapsed on the control's UI thread, so the handler may touch the control.
        g_tmrResize.SynchronizingObject = m_SplitControl
        g_tmrResize.Interval = 10
    End Sub
    Private Sub InitializeTimer()
        ' Resizes that arrive while a tick is pending are dropped.
        If m_needResize Then Exit Sub
        m_needResize = True
        g_tmrResize.Start()
    End Sub
    Private Sub AfterResize(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles g_tmrResize.Elapsed
        If Not m_needResize Then
            g_tmrResize.Stop()
            Exit Sub
        End If
        If m_inHere Then Exit Sub
        m_inHere = True
        m_needResize = False
        g_tmrResize.Stop()
        Dim l_Form As Form
        l_Form = m_SplitControl.FindForm
        If l_Form Is Nothing = False Then
            Try
                ' Skipped when the width is zero; any exception from setting the distance is
                ' swallowed.
                If m_SplitControl.Width = 0 Then Exit Try
                m_SplitControl.SplitterDistance = m_SplitControl.SplitterDistance - 1
                m_SplitControl.SplitterDistance = m_SplitControl.SplitterDistance + 1
            Catch ex As Exception
            End Try
        End If
        m_inHere = False
    End Sub
    Private Sub m_SplitControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_SplitControl.Resize
        InitializeTimer()
    End Sub
End Class
