''' <summary>
''' Lets the user pick one of several choices: each choice is a button under the form's
''' Description, and the window's Text is its title. ShowSelectOption returns the text of the
''' chosen button (String.Empty when the window is closed without a choice), or, given OptionItems,
''' the chosen item (Nothing when closed without a choice).
''' </summary>
Public Class FrmOptionSet
    Inherits Form

    ''' <summary>A choice that carries a value besides the text shown on its button.</summary>
    Public Class OptionItem
        Public Sub New(ByVal dataValue As Object, ByVal text As String)
            Me.DataValue = dataValue
            Me.Text = text
        End Sub

        Public ReadOnly Property DataValue As Object
        Public ReadOnly Property Text As String

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Private ReadOnly m_lblDescription As New Label With {.AutoSize = True, .MaximumSize = New Size(460, 0), .Margin = New Padding(0, 0, 0, 8)}
    Private ReadOnly m_choicePanel As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .WrapContents = False}
    Private m_selected As OptionItem

    Public Sub New()
        Me.Text = "Select an option"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.Padding = New Padding(12)
        Dim layout As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .WrapContents = False, .Dock = DockStyle.Fill}
        layout.Controls.Add(m_lblDescription)
        layout.Controls.Add(m_choicePanel)
        Me.Controls.Add(layout)
        m_lblDescription.Visible = False
    End Sub

    ''' <summary>The text shown above the choices (none when empty).</summary>
    Public Property Description As String
        Get
            Return m_lblDescription.Text
        End Get
        Set(value As String)
            m_lblDescription.Text = value
            m_lblDescription.Visible = Not String.IsNullOrEmpty(value)
        End Set
    End Property

    ''' <summary>Shows the choices and returns the text of the one picked (String.Empty when none was).</summary>
    Public Function ShowSelectOption(ByVal owner As IWin32Window, ByVal ParamArray options As String()) As String
        Dim items As New List(Of OptionItem)
        If options IsNot Nothing Then
            For Each optionText As String In options
                items.Add(New OptionItem(optionText, optionText))
            Next
        End If
        Dim chosen As OptionItem = ShowSelectOption(owner, items.ToArray())
        If chosen Is Nothing Then Return String.Empty
        Return chosen.Text
    End Function

    ''' <summary>Shows the choices and returns the one picked (Nothing when none was).</summary>
    Public Function ShowSelectOption(ByVal owner As IWin32Window, ByVal ParamArray items As OptionItem()) As OptionItem
        m_selected = Nothing
        m_choicePanel.Controls.Clear()
        If items Is Nothing OrElse items.Length = 0 Then Return Nothing
        For Each item As OptionItem In items
            Dim btn As New Button With {.Text = item.Text, .Tag = item, .AutoSize = True, .MinimumSize = New Size(300, 0), .TextAlign = ContentAlignment.MiddleLeft, .Margin = New Padding(0, 2, 0, 2)}
            AddHandler btn.Click, AddressOf Choice_Click
            m_choicePanel.Controls.Add(btn)
        Next
        Me.ShowDialog(owner)
        Return m_selected
    End Function

    Private Sub Choice_Click(ByVal sender As Object, ByVal e As EventArgs)
        m_selected = TryCast(DirectCast(sender, Button).Tag, OptionItem)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
