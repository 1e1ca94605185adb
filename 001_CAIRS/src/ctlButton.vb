Imports Unique.DTO.Table
Imports Unique.TypeBL
''' <summary>
''' Button placed on a ctlPictureBox that can be selected, dragged, resized from its right and
''' bottom edges, and removed with the Delete key.
''' </summary>
Public Class ctlButton

#Region "Events"
    Public Event ButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ButtonSizeChanged(ByVal size As System.Drawing.Size)
    Public Event ButtonSelected(ByVal sender As Object, ByVal e As EventArgs)
    Public Event btnMouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
#End Region

#Region "Class Level Variables"
    Private m_MouseDown As Boolean = False
    Private m_XOffSet As Integer
    Private m_YOffSet As Integer
    ''' <summary>
    ''' Shared, so each new button replaces the delegate for every button. The one passed to the
    ''' most recent constructor is what Delete calls.
    ''' </summary>
    Private Shared m_callback As DeleteButtonFromImage
#End Region

#Region "Delegates"
    Public Delegate Sub DeleteButtonFromImage(btnGUID As Guid)
#End Region

#Region "Class Constructor"
    Public Sub New(ByVal p_name As String, ByVal p_type As Integer, p_width As Integer, p_height As Integer, p_textAlign As Integer, ByVal p_textColor As Integer, ByVal p_location As Point, ByVal p_parentControl As Control, ByVal p_DeleteBtnAction As DeleteButtonFromImage, btnGuid As Guid)

        MyBase.New()
        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.Name = p_name
        Me.Text = p_name
        Me.Width = p_width
        Me.Height = p_height
        Me.TextAlign = p_textAlign
        ' The integer is a Win32 COLORREF, laid out as 0x00BBGGRR.
        Me.ForeColor = System.Drawing.ColorTranslator.FromWin32(p_textColor)
        Me.Location = p_location
        ' Setting Parent adds the button to the picture box's Controls, which the picture box
        ' loops over for alignment and colour changes.
        Me.Parent = p_parentControl
        m_buttonType = p_type
        m_parentControl = p_parentControl

        m_buttonGuid = btnGuid

        m_callback = p_DeleteBtnAction

        ' The colour depends only on the type given here; setting Type later does not recolour the
        ' button.
        SetBackColor(p_type)
    End Sub

    Public Sub New(ByVal p_name As String, ByVal p_type As Integer, p_width As Integer, p_height As Integer, p_textAlign As Integer, ByVal p_textColor As Integer, ByVal p_location As Point, ByVal p_parentControl As Control, ByVal p_DeleteBtnAction As DeleteButtonFromImage)

        MyBase.New()
        'This call is required by the Component Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.Name = p_name
        Me.Text = p_name
        Me.Width = p_width
        Me.Height = p_height
        Me.TextAlign = p_textAlign
        Me.ForeColor = System.Drawing.ColorTranslator.FromWin32(p_textColor)
        Me.Location = p_location
        Me.Parent = p_parentControl
        m_buttonType = p_type
        m_parentControl = p_parentControl

        m_callback = p_DeleteBtnAction

        SetBackColor(p_type)
    End Sub
#End Region

    'Set the backcolor based on the button type.
    Private Sub SetBackColor(type As SetTypeButton.ButtonType)
        ' Any value not listed, including unknown types, is shown in slate grey.
        Select Case type
            Case SetTypeButton.ButtonType.AirTable
                Me.BackColor = Color.LightBlue
            Case SetTypeButton.ButtonType.BlankCloseButton
                Me.BackColor = Color.LightGreen
            Case SetTypeButton.ButtonType.MediaControlButton
                Me.BackColor = Color.CornflowerBlue
            Case SetTypeButton.ButtonType.BlankExtendButton
                Me.BackColor = Color.Aqua
            Case SetTypeButton.ButtonType.CloseButton
                Me.BackColor = Color.GreenYellow
            Case SetTypeButton.ButtonType.ExtendButton
                Me.BackColor = Color.SeaGreen
            Case SetTypeButton.ButtonType.RouterButton
                Me.BackColor = Color.Gold
            Case SetTypeButton.ButtonType.RouterLeverCloseButton
                Me.BackColor = Color.LightGoldenrodYellow
            Case SetTypeButton.ButtonType.RouterLeverExtendButton
                Me.BackColor = Color.Goldenrod
            Case SetTypeButton.ButtonType.SwitchMachineButton
                Me.BackColor = Color.Bisque
            Case SetTypeButton.ButtonType.SwitchMachineLeverCloseButton
                Me.BackColor = Color.Beige
            Case SetTypeButton.ButtonType.SwitchMachineLeverExtendedButton
                Me.BackColor = Color.BlanchedAlmond
            Case Else
                Me.BackColor = Color.SlateGray
        End Select
    End Sub

#Region "Properties"
    Public Property Type() As Integer
        Get
            Return m_buttonType
        End Get
        Set(ByVal Value As Integer)
            m_buttonType = Value
        End Set
    End Property

    Public Property CanResize() As Boolean
        Get
            Return m_canResize
        End Get
        Set(ByVal Value As Boolean)
            m_canResize = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not repaint; callers invalidate the button afterwards.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return m_isSelected
        End Get
        Set(ByVal Value As Boolean)
            m_isSelected = Value
        End Set
    End Property

    Public Property ButtonGuid() As Guid
        Get
            Return m_buttonGuid
        End Get
        Set(ByVal Value As Guid)
            m_buttonGuid = Value
        End Set
    End Property
#End Region

#Region "OnPaint Event"
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The outline is drawn after the base paint so it sits on top of the button face.
        MyBase.OnPaint(e)

        Dim rect As Rectangle = GetSelectRectangle()
        If m_isSelected Then
            Using pen As System.Drawing.Pen = New System.Drawing.Pen(System.Drawing.Color.Yellow, 1.5)
                e.Graphics.DrawRectangle(pen, rect)
            End Using
        End If
    End Sub
#End Region

#Region "Promoted Events"

    Private Sub ButtonControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        RaiseEvent ButtonClicked(Me, e)
    End Sub

    Private Sub ButtonControl_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'Check that both CanResize & MouseDown flags are true and that we should allow the button to be resized.
        If m_canResize Then

            'Check that the mouse button is depressed.
            If m_MouseDown Then

                'If the cursor is set as default, we assume that we want to move the button
                '(as opposed to the cursor being set to resize)
                If Me.Cursor = Cursors.Default Then
                    ' Move mode: the grab offset keeps the same point of the button under the
                    ' cursor. Grabbed at (10,5) with the cursor at (100,50) in the parent, the
                    ' button moves to (90,45).
                    Dim parentForm As Control = Me.Parent
                    Dim parentSize As Size = parentForm.Size

                    'The position of the button relative to the parent control (Note: This is relative
                    'to the height and width of the parent control, and does not consider the location of
                    'the Parent control within the application's main window)
                    Dim buttonLocation As Point = Me.Parent.PointToClient(Cursor.Position)

                    Dim e_location As Point
                    'Calculate the new x and y co-ordinates of the button
                    e_location = New Point((buttonLocation.X - m_XOffSet), (buttonLocation.Y - m_YOffSet))

                    'Finally move the button by setting the location properties of the button to the newly computed
                    'values (Note: This will fire the LocationChanged Event)
                    Me.Location = e_location
                    Return
                End If

                'Generate the ButtonClicked event
                RaiseEvent ButtonClicked(Me, New System.EventArgs)

                ' Mouse coordinates are relative to the button's top-left corner, so the cursor
                ' position becomes the new size. This event fires on every move while resizing.
                If Me.Cursor <> Cursors.HSplit Then Me.Width = e.X
                If Me.Cursor <> Cursors.VSplit Then Me.Height = e.Y

                RaiseEvent ButtonSizeChanged(Me.Size)

            Else 'Set the correct cursor position
                'Set correct cursors
                'Resize all four corners

                If e.X >= Me.Width - 3 And e.Y >= Me.Height - 3 Then
                    Me.Cursor = Cursors.SizeAll
                    'Resize only left and right
                ElseIf e.X >= Me.Width - 3 Then
                    Me.Cursor = Cursors.VSplit
                    'Resize only up and down
                ElseIf e.Y >= Me.Height - 3 Then
                    Me.Cursor = Cursors.HSplit
                Else
                    Me.Cursor = Cursors.Default
                End If
            End If
        End If

    End Sub

    Private Sub ButtonControl_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Fixed buttons, where CanResize is False, cannot be dragged or selected.
        If m_canResize Then
            Me.Parent.SuspendLayout()
            m_MouseDown = True
            ' Stored before any move so the drag code can keep the grab point under the cursor.
            m_XOffSet = e.X
            m_YOffSet = e.Y

            'Select button
            SelectButton()
        End If
    End Sub

    Private Sub ButtonControl_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If m_canResize Then
            If m_MouseDown Then Me.Parent.ResumeLayout()
            m_MouseDown = False
            Me.Cursor = Cursors.Default
        End If
        ' Raised even for fixed buttons, so the owner sees every release.
        RaiseEvent btnMouseUp(sender, e)
    End Sub

    Public Sub DeleteButtonPressed(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = System.Windows.Forms.Keys.Delete) Then
            Dim aButton As ctlButton = CType(sender, ctlButton)
            If Not KeyInUse(aButton) Then
                If Not m_callback Is Nothing Then
                    ' The delegate's owner does the removal; the button only passes its Guid.
                    m_callback(ButtonGuid)
                End If
            Else
                DisplayMessage.ShowMessage("Key is defined for one or more switches. Remove key definitions before removing button.", MsgBoxStyle.OkOnly, Nothing)
            End If
        End If

    End Sub
    Private Function KeyInUse(button As ctlButton) As Boolean

    End Function

#End Region

#Region "Methods"
    Public Sub SelectButton()
        ' Clear every other button first, so a click leaves exactly one button selected.
        If m_canResize Then
            If TypeOf m_parentControl Is ctlPictureBox Then
                Dim parent As ctlPictureBox = CType(m_parentControl, ctlPictureBox)
                parent.DeselectAllButtons()
            End If
            m_isSelected = True
            Me.Invalidate()
        End If
    End Sub

#End Region

#Region "Private Methods"
    Public Function GetSelectRectangle() As Rectangle
        Dim horizontalOffset As Integer = 1
        Dim verticalOffset As Integer = 1
        Dim startPoint As Point = New Point

        ' The outline is inset 1 pixel on each side. An 80x30 button gives (1,1,78,28), and
        ' because DrawRectangle covers width plus one pixel, the right edge ends at 79, inside the
        ' button.
        Return New Rectangle(startPoint.X + horizontalOffset, startPoint.Y + verticalOffset, Me.Width - (2 * horizontalOffset), Me.Height - (2 * verticalOffset))
    End Function
#End Region

#Region "Class Level Variables"
    Private m_buttonType As Integer         'The type of the button.
    Private m_parentControl As Control      'The PictureBox control object on which the button is drawn.
    Private m_canResize As Boolean = False  'The flag that determines whether or not the button is fixed or can be customly scaled.
    Private m_isSelected As Boolean = False 'This flag specifies whether or not the current button is selected by the user.
    Private m_buttonGuid As Guid

#End Region

End Class
