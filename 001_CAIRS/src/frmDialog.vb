''' <summary>
''' Shows a modal prompt whose title, message and typed reply go through properties tied directly to
''' the form's caption, a label and a text box. Callers set these properties, open the form, then
''' read FormResponse back. When ResponseRequired is set, OK and Cancel also set DialogResult, so
''' the caller can tell which button ended the dialog.
''' </summary>
Public Class frmDialog

    ''' <summary>
    ''' Specify the caption for the form dialog
    ''' </summary>
    Public Property FormCaption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            Me.Text = Value
        End Set
    End Property

    ''' <summary>
    '''  Specify the Form Message
    ''' </summary>
    Public Property FormMessage() As String
        Get
            Return Me.lblMessage.Text
        End Get
        Set(ByVal Value As String)
            Me.lblMessage.Text = Value
        End Set
    End Property

    ''' <summary>
    '''  Specify the Form Response
    ''' </summary>
    Public Property FormResponse() As String
        Get
            Return Me.txtResponse.Text
        End Get
        Set(ByVal Value As String)
            Me.txtResponse.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Backing flag for ResponseRequired; while it is False, the buttons close the form without
    ''' setting DialogResult.
    ''' </summary>
    Private m_responseRequired As Boolean

    Public Property ResponseRequired() As Boolean
        Get
            Return m_responseRequired
        End Get
        Set(ByVal Value As Boolean)
            m_responseRequired = Value
        End Set
    End Property


    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Show()
        ShowDialog()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If m_responseRequired Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
        ' Closing depends on the button caption, so with any other caption this click only sets
        ' DialogResult, and only when a response is required.
        If Me.OK_Button.Text = "OK" Then
            Me.Close()
        End If

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If m_responseRequired Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        Me.Close()
    End Sub
End Class
