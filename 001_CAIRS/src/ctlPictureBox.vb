''' <summary>
''' Lets the user drag a rubber-band rectangle with the left mouse button over its child buttons,
''' draws it in red, and on release passes it to the owning frmSetManagementDetail form. The form
''' then deselects all buttons, multi-selects those inside the rectangle and, when a button type is
''' pending, creates a new button with the rectangle's height, width and location. Text alignment
''' and colour changes are applied only to selected ctlButton children. Size assignments through
''' this class are ignored, so the control keeps the 625x500 set in the constructor.
''' </summary>
Public Class ctlPictureBox

#Region "Class Level Variables"
    ''' <summary>
    ''' Anchor corner of the drag, reset on every mouse down.
    ''' </summary>
    Private m_PanStartPoint As New Point
    ''' <summary>
    ''' Normalised drag rectangle, always stored with positive width and height.
    ''' </summary>
    Private m_selectionRectangle As Rectangle
    Private frmDetails As frmSetManagementDetail
#End Region

#Region "Class Constructors"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        MyBase.Size = New Size(625, 500)
    End Sub

#End Region

#Region "Event Handlers"
    Private Sub devicePic_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        m_PanStartPoint = New Point(e.X, e.Y)
    End Sub

    Private Sub devicePic_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        ' Only left-button drags build a rectangle.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'Compute the horizontal and vertical difference between the point were the mouse
            'was first clicked and and the current mouse cursor position
            Dim DeltaX As Integer = m_PanStartPoint.X - e.X
            Dim DeltaY As Integer = m_PanStartPoint.Y - e.Y

            Me.Invalidate()

            ' Signed extent from anchor to cursor picks the branch below. Example: anchor
            ' (100,50), cursor (60,80) gives width -40 and height 30, stored as (60,50,40,30). A
            ' zero width or height matches no branch and keeps the previous rectangle.
            Dim width As Integer = e.X - m_PanStartPoint.X
            Dim height As Integer = e.Y - m_PanStartPoint.Y

            'bottom right
            If width > 0 AndAlso height > 0 Then
                m_selectionRectangle = New Rectangle(m_PanStartPoint.X, m_PanStartPoint.Y, width, height)
            End If
            'bottom left
            If height < 0 AndAlso width > 0 Then
                m_selectionRectangle = New Rectangle(m_PanStartPoint.X, e.Y, width, Math.Abs(height))
            End If
            'top right
            If width < 0 AndAlso height > 0 Then
                m_selectionRectangle = New Rectangle(e.X, m_PanStartPoint.Y, Math.Abs(width), height)
            End If
            'top left
            If width < 0 AndAlso height < 0 Then
                m_selectionRectangle = New Rectangle(e.X, e.Y, Math.Abs(width), Math.Abs(height))
            End If

        End If
    End Sub

    Private Sub devicePic_OnPaint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        'Draw a selection rectangle
        If Not m_selectionRectangle.IsEmpty Then
            Using pen As New System.Drawing.Pen(Drawing.Color.Red, 1)
                e.Graphics.DrawRectangle(pen, m_selectionRectangle)
            End Using
        End If
    End Sub

    Private Sub devicePic_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        'Select the buttons that are in the selection rectangle
        Me.Cursor = Cursors.Default

        ' The owning form must be a frmSetManagementDetail, or this cast fails.
        frmDetails = CType(Me.Parent.FindForm(), frmSetManagementDetail)
        ' A click without a drag leaves a zero size here, so nothing is selected or created.
        If Not m_selectionRectangle.Width = 0 AndAlso Not m_selectionRectangle.Height = 0 Then
            frmDetails.DeselectAllButtons()

            Me.SetButtonsAsSelected()

            ' Process the next mouse click as a possible place to put the new button

            If Not frmDetails.BtnType Is Nothing Then
                With m_selectionRectangle
                    ' Argument order is height, width, location.
                    frmDetails.NewButton(.Height, .Width, .Location)
                End With
            End If

            ' Zeroing the size stops the next mouse up from reusing this rectangle unless a new
            ' drag resizes it.
            Me.m_selectionRectangle.Width = 0
            Me.m_selectionRectangle.Height = 0

            'Repaint
            Me.Invalidate()
        End If
    End Sub

#End Region

#Region "Public Methods"
    Private Sub SetButtonsAsSelected()
        'Get Top, Left
        Dim p_top As Integer = m_selectionRectangle.Location.Y
        Dim p_left As Integer = m_selectionRectangle.Location.X

        'Get right, bottom
        Dim p_right As Integer = m_selectionRectangle.Location.Y + m_selectionRectangle.Height
        Dim p_bottom As Integer = m_selectionRectangle.Location.X + m_selectionRectangle.Width

        frmDetails = CType(Me.Parent.FindForm(), frmSetManagementDetail)

        'Multiselect
        If Me.HasChildren Then
            ' Passes Y, X, Y+Height and X+Width in that order, e.g. (60,50,40,30) gives 50, 60,
            ' 80, 100.
            frmDetails.MultiButtonSelect(p_top, p_left, p_right, p_bottom)
        End If

    End Sub

    Public Sub DeselectAllButtons()

        ' The form is looked up only when there are child controls to deselect.
        If Me.HasChildren Then
            'deselect all buttons
            frmDetails = CType(Me.Parent.FindForm(), frmSetManagementDetail)
            frmDetails.DeselectAllButtons()
        End If
    End Sub

    ''' <summary>
    ''' The integer is assigned directly to TextAlign of each selected button, and each one is
    ''' repainted.
    ''' </summary>
    Public Sub SetButtonTextAlignment(ByVal alignment As Integer)
        If Me.HasChildren Then
            For i As Integer = 0 To Me.Controls.Count - 1
                Dim btnControl As Control = Me.Controls.Item(i)
                If TypeOf btnControl Is CAIRS.ctlButton Then
                    Dim btn As CAIRS.ctlButton = DirectCast(btnControl, CAIRS.ctlButton)
                    If btn.Selected Then
                        btn.TextAlign = alignment
                        btn.Invalidate()
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only selected ctlButton children are recoloured; other child controls are skipped.
    ''' </summary>
    Public Sub SetTextColor(ByVal color As Color)
        If Me.HasChildren Then
            For i As Integer = 0 To Me.Controls.Count - 1
                Dim btnControl As Control = Me.Controls.Item(i)
                If TypeOf btnControl Is CAIRS.ctlButton Then
                    Dim btn As CAIRS.ctlButton = DirectCast(btnControl, CAIRS.ctlButton)
                    If btn.Selected Then
                        btn.ForeColor = color
                        btn.Invalidate()
                    End If
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' The empty setter discards assignments made through a ctlPictureBox reference, while a
    ''' reference typed as the base class still reaches the base Size.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)

        End Set
    End Property


    ''' <summary>
    ''' Read-only, so width can't be set through this type.
    ''' </summary>
    Public Shadows ReadOnly Property Width() As Integer
        Get
            Return MyBase.Width
        End Get
    End Property


    Public Shadows ReadOnly Property Height() As Integer
        Get
            Return MyBase.Height
        End Get
    End Property

#End Region


End Class
