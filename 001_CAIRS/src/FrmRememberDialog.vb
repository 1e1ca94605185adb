Imports CAIRS.ControlUtilities.Storage.SimpleSetting

''' <summary>
''' A question the user can answer once for good (FrmMenu's close prompt, the release of a record
''' the user left open): the dialog shows the message, its icon and buttons and a "Do not ask me
''' again" box. When the box is checked the answer is kept in the user's settings under the given
''' setting and ShowForm returns it from then on without showing the dialog. Closing the window
''' without a button counts as No for a Yes/No question and as Cancel otherwise; a Cancel answer is
''' never kept.
''' </summary>
Public Class FrmRememberDialog
    Inherits Form

    ''' <summary>The file (isolated storage) that keeps the remembered answers, by setting name.</summary>
    Private Const mc_SettingsFile As String = "RememberDialogSettings.bin"

    Private ReadOnly m_buttons As MessageBoxButtons
    Private ReadOnly m_chkRemember As New CheckBox

    ''' <summary>
    ''' Returns the answer remembered for setting, else asks: message and title as in a message box,
    ''' defaultButton picks the button Enter presses.
    ''' </summary>
    Public Shared Function ShowForm(ByVal owner As IWin32Window, ByVal setting As Unique.CAIRS.Common.StateItems.UserSetting, ByVal message As String, ByVal title As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton) As DialogResult
        Dim key As String = setting.ToString()
        Using settings As New SimpleSettingManager(Of Integer)(CInt(DialogResult.None), mc_SettingsFile)
            Dim remembered As DialogResult = CType(settings.LoadSetting(key), DialogResult)
            If remembered <> DialogResult.None Then Return remembered

            Using dlg As New FrmRememberDialog(message, title, buttons, icon, defaultButton)
                Dim answer As DialogResult = dlg.ShowDialog(owner)
                If dlg.m_chkRemember.Checked AndAlso answer <> DialogResult.Cancel AndAlso answer <> DialogResult.None Then
                    settings.SaveSetting(key, CInt(answer))
                End If
                Return answer
            End Using
        End Using
    End Function

    Private Sub New(ByVal message As String, ByVal title As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal defaultButton As MessageBoxDefaultButton)
        m_buttons = buttons
        Me.Text = title
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.Padding = New Padding(12)

        Dim layout As New TableLayoutPanel With {.AutoSize = True, .ColumnCount = 2, .RowCount = 3, .Dock = DockStyle.Fill}
        Dim picture As New PictureBox With {.Size = New Size(32, 32), .Margin = New Padding(0, 0, 12, 0)}
        Dim systemIcon As Icon = IconFor(icon)
        If systemIcon IsNot Nothing Then picture.Image = systemIcon.ToBitmap()
        Dim lblMessage As New Label With {.Text = message, .AutoSize = True, .MaximumSize = New Size(420, 0), .Margin = New Padding(0, 0, 0, 12)}
        m_chkRemember.Text = "Do not ask me again"
        m_chkRemember.AutoSize = True
        Dim buttonPanel As New FlowLayoutPanel With {.FlowDirection = FlowDirection.RightToLeft, .AutoSize = True, .Dock = DockStyle.Fill, .Margin = New Padding(0, 12, 0, 0)}

        layout.Controls.Add(picture, 0, 0)
        layout.Controls.Add(lblMessage, 1, 0)
        layout.Controls.Add(m_chkRemember, 1, 1)
        layout.Controls.Add(buttonPanel, 0, 2)
        layout.SetColumnSpan(buttonPanel, 2)
        Me.Controls.Add(layout)

        ' The buttons in the order a message box shows them; the flow panel lays them out right to left.
        Dim results As DialogResult() = ResultsFor(buttons)
        Dim created As New List(Of Button)
        For Each result As DialogResult In results
            Dim btn As New Button With {.Text = result.ToString(), .DialogResult = result, .AutoSize = True}
            created.Add(btn)
        Next
        For i As Integer = created.Count - 1 To 0 Step -1
            buttonPanel.Controls.Add(created(i))
        Next

        Dim defaultIndex As Integer = 0
        If defaultButton = MessageBoxDefaultButton.Button2 Then defaultIndex = 1
        If defaultButton = MessageBoxDefaultButton.Button3 Then defaultIndex = 2
        If defaultIndex >= created.Count Then defaultIndex = 0
        Me.AcceptButton = created(defaultIndex)
        Dim cancelChoice As Button = created.FirstOrDefault(Function(b) b.DialogResult = DialogResult.Cancel OrElse b.DialogResult = DialogResult.No)
        If cancelChoice IsNot Nothing Then Me.CancelButton = cancelChoice
        Me.ActiveControl = created(defaultIndex)
    End Sub

    ''' <summary>Closing the window without a button answers No to a Yes/No question.</summary>
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        If m_buttons = MessageBoxButtons.YesNo AndAlso (Me.DialogResult = DialogResult.None OrElse Me.DialogResult = DialogResult.Cancel) Then
            Me.DialogResult = DialogResult.No
        End If
        MyBase.OnFormClosing(e)
    End Sub

    Private Shared Function ResultsFor(ByVal buttons As MessageBoxButtons) As DialogResult()
        Select Case buttons
            Case MessageBoxButtons.OKCancel
                Return {DialogResult.OK, DialogResult.Cancel}
            Case MessageBoxButtons.AbortRetryIgnore
                Return {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
            Case MessageBoxButtons.YesNoCancel
                Return {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
            Case MessageBoxButtons.YesNo
                Return {DialogResult.Yes, DialogResult.No}
            Case MessageBoxButtons.RetryCancel
                Return {DialogResult.Retry, DialogResult.Cancel}
            Case Else
                Return {DialogResult.OK}
        End Select
    End Function

    Private Shared Function IconFor(ByVal icon As MessageBoxIcon) As Icon
        Select Case icon
            Case MessageBoxIcon.Question
                Return SystemIcons.Question
            Case MessageBoxIcon.Error
                Return SystemIcons.Error
            Case MessageBoxIcon.Warning
                Return SystemIcons.Warning
            Case MessageBoxIcon.Information
                Return SystemIcons.Information
            Case Else
                Return Nothing
        End Select
    End Function

End Class
