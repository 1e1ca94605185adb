''' <summary>
''' One action shown as a toolbar button: its key, caption, small and large image indexes and state.
''' ActionItemCollection holds these; CAIRSMenu.CreateTools makes a button from each.
''' </summary>
Public Class ActionItem
    Public Property ActionKey As String
    Public Property Text As String
    Public Property ImageIndexSmall As Integer
    Public Property ImageIndexLarge As Integer
    Public Property Enabled As Boolean
    Public Property Visible As Boolean
    ''' <summary>A picture (System.Drawing.Image) for the button, used instead of ImageIndexSmall when set.</summary>
    Public Property SmallImage As Object
    ''' <summary>The button's picture as the WPF action list binds it (an ImageSource), made once from the small image.</summary>
    Public Property BindingImage As Object

    Public Sub New()
    End Sub

    ''' <summary>A visible action with its key, state, caption and picture (SmallImage; no image index).</summary>
    Public Sub New(ByVal actionKey As String, ByVal enabled As Boolean, ByVal text As String, ByVal smallImage As Object)
        Me.ActionKey = actionKey
        Me.Enabled = enabled
        Me.Visible = True
        Me.Text = text
        Me.SmallImage = smallImage
        Me.ImageIndexSmall = -1
        Me.ImageIndexLarge = -1
    End Sub

    ''' <summary>
    ''' The caption a user reads for an action key: its root (the action class) as words, then each
    ''' further part, so "ControlNumbersAssigned.DELETE" gives "Control Numbers Assigned - Delete".
    ''' </summary>
    Public Shared Function DeriveActionCaption(ByVal actionKey As String) As String
        If String.IsNullOrEmpty(actionKey) Then Return String.Empty
        Dim parts() As String = actionKey.Split(New String() {ActionDelim}, StringSplitOptions.RemoveEmptyEntries)
        Dim words As New List(Of String)
        words.Add(StringManip.FormatVariableNameForDisplay(parts(0)))
        For Each part As String In parts.Skip(1)
            ' An upper-case part such as DELETE or MYWORKORDERS has no word breaks to find.
            If part = part.ToUpperInvariant() Then
                words.Add(StrConv(part, VbStrConv.ProperCase))
            Else
                words.Add(StringManip.FormatVariableNameForDisplay(part))
            End If
        Next
        Return String.Join(" - ", words)
    End Function
End Class
