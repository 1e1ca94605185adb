Imports Infragistics.Win.UltraWinStatusBar

''' <summary>
''' The window's status line: one panel per key, each showing a short text with a caption as its
''' tool tip (for example the record's pending scripts, its port status, an account's standing).
''' Panels are added on first use of a key and keep their order; the bar itself is created the
''' first time a panel is shown, docked at the bottom of the window.
''' </summary>
Partial Public Class FrmGenericEditMain

    Private m_statusBar As UltraStatusBar

    ''' <summary>The bottom status bar, created and docked on first use.</summary>
    Protected ReadOnly Property StatusBar As UltraStatusBar
        Get
            If m_statusBar Is Nothing Then
                m_statusBar = New UltraStatusBar With {.Dock = DockStyle.Bottom}
                Me.Controls.Add(m_statusBar)
            End If
            Return m_statusBar
        End Get
    End Property

    ''' <summary>
    ''' Shows <paramref name="text"/> in the panel of <paramref name="key"/> (added at the end when
    ''' the key has none yet); <paramref name="caption"/> becomes the panel's tool tip.
    ''' </summary>
    Public Sub StatusUpdateKey(ByVal key As String, ByVal text As String, ByVal caption As String)
        Dim panel As UltraStatusPanel
        If StatusBar.Panels.Exists(key) Then
            panel = StatusBar.Panels(key)
        Else
            panel = StatusBar.Panels.Add(key)
            panel.SizingMode = PanelSizingMode.Automatic
        End If
        panel.Text = text
        panel.ToolTipText = caption
    End Sub

    ''' <summary>
    ''' Shows the value of column <paramref name="field"/> of <paramref name="row"/> in the panel keyed
    ''' by the column name, between <paramref name="prefix"/> and <paramref name="suffix"/> (either may
    ''' be Nothing). With <paramref name="hideWhenEmpty"/> a missing, null or blank value removes the
    ''' panel instead.
    ''' </summary>
    Public Sub StatusUpdateKey(ByVal field As String, ByVal row As DataRow, ByVal caption As String, ByVal hideWhenEmpty As Boolean,
                               ByVal prefix As String, ByVal suffix As String)
        Dim value As String = String.Empty
        If row IsNot Nothing AndAlso row.Table.Columns.Contains(field) AndAlso Not row.IsNull(field) Then
            value = row.Item(field).ToString
        End If
        If hideWhenEmpty AndAlso value.Trim.Length = 0 Then
            StatusRemoveKey(field)
            Return
        End If
        StatusUpdateKey(field, prefix & value & suffix, caption)
    End Sub

    ''' <summary>Shows <paramref name="text"/> as the status bar's own text, beside its panels.</summary>
    Public Sub StatusUpdateText(ByVal text As String)
        StatusBar.Text = text
    End Sub

    ''' <summary>Removes the panel of <paramref name="key"/>; a key without a panel is ignored.</summary>
    Public Sub StatusRemoveKey(ByVal key As String)
        If m_statusBar Is Nothing Then Return
        m_statusBar.Panels.Remove(key)
    End Sub

    ''' <summary>The number of panels the status bar shows.</summary>
    Public Function StatusPanelCount() As Integer
        If m_statusBar Is Nothing Then Return 0
        Return m_statusBar.Panels.Count
    End Function

    ''' <summary>Removes every panel and clears the bar's text.</summary>
    Public Sub StatusReset()
        If m_statusBar Is Nothing Then Return
        m_statusBar.Panels.Clear()
        m_statusBar.Text = String.Empty
    End Sub

End Class
