Imports System.Windows.Forms
Imports System.Windows.Forms.Integration
Imports Unique.Framework
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
''' <summary>
''' Interaction logic for FrmBugReporter.xaml
''' </summary>
Public Class FrmBugReporter
    Dim mailManager As New Unique.Framework.Email.Data.EmailManager
    Dim message As New System.Net.Mail.MailMessage
    Private yourEmailCleared As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ByVal Subject As String)
        Me.New() ' This call is required by the designer.

        ' Add any initialization after the InitializeComponent() call.
        LSubject.Content = Subject + " Bug Found"
        YourEmail.OverridesDefaultStyle = True
    End Sub
    Public Shared Sub ReportBug(ByVal Subject As String)


        Dim bug_reporter As New FrmBugReporter(Subject)
        ' Without this, a modeless WPF window opened from a Windows Forms host does not receive
        ' keyboard input correctly.
        ElementHost.EnableModelessKeyboardInterop(bug_reporter)
        bug_reporter.Show()

    End Sub

    ''Email Sender's adress
    Private Sub YourEmail_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs) Handles YourEmail.PreviewMouseLeftButtonDown

        ' This clears the field only on the first left click, so text the user has typed is kept.
        If Not yourEmailCleared Then
            yourEmailCleared = True
            YourEmail.Text = ""
            YourEmail.SelectionStart = 0
            YourEmail.Foreground = Media.Brushes.Black
        End If
    End Sub

    Private Sub YourEmail_GotFocus(sender As Object, e As RoutedEventArgs) Handles YourEmail.GotFocus
        YourEmail.BorderBrush = Media.Brushes.White
    End Sub

    Private Sub left_Click(sender As Object, e As RoutedEventArgs) Handles Attachment.Click
        Dim d As New OpenFileDialog
        d.Multiselect = True
        d.ShowDialog()
    End Sub

    Private Sub Attachment_MouseEnter(sender As Object, e As System.Windows.Input.MouseEventArgs) Handles Attachment.MouseEnter
        ' The border overlaps the button but is not hit-test visible, so hover and clicks still
        ' reach the button.
        AttachmentBorder.BorderBrush = Media.Brushes.Orange
    End Sub

    Private Sub Attachment_MouseLeave(sender As Object, e As System.Windows.Input.MouseEventArgs) Handles Attachment.MouseLeave
        AttachmentBorder.BorderBrush = Media.Brushes.White
    End Sub
End Class
