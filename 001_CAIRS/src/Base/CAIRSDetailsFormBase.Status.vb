Imports Infragistics.Win.UltraWinStatusBar

''' <summary>
''' The status bar of a data form (stbFormStatus): hidden until the form shows something in it,
''' e.g. the warning of a sync report or the record counts of a sync (UpdateStatusPanelText).
''' Each text has its own panel, found by its key.
''' </summary>
Partial Public Class CAIRSDetailsFormBase

    Private m_stbFormStatus As UltraStatusBar

    ''' <summary>The form's status bar, docked at the bottom; it is created hidden when first used.</summary>
    Friend ReadOnly Property stbFormStatus As UltraStatusBar
        Get
            If m_stbFormStatus Is Nothing Then
                m_stbFormStatus = New UltraStatusBar With {.Name = "stbFormStatus", .Dock = DockStyle.Bottom, .Visible = False}
                Me.Controls.Add(m_stbFormStatus)
            End If
            Return m_stbFormStatus
        End Get
    End Property

    ''' <summary>
    ''' Shows text in the status panel of key (the key is also the panel's tool tip) and shows
    ''' the status bar; an empty text empties the panel.
    ''' </summary>
    Public Sub UpdateStatusPanelText(ByVal key As String, ByVal text As String)
        Dim bar As UltraStatusBar = stbFormStatus
        Dim panel As UltraStatusPanel
        If bar.Panels.Exists(key) Then
            panel = bar.Panels(key)
        Else
            panel = bar.Panels.Add(key)
            panel.SizingMode = PanelSizingMode.Automatic
            panel.ToolTipText = key
        End If
        panel.Text = If(text, String.Empty)
        bar.Visible = True
    End Sub

End Class
