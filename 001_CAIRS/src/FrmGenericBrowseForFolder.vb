Imports System.ComponentModel

Public Class FrmGenericBrowseForFolder

    ''' <summary>
    ''' Initializes a new instance of the <see cref="FrmGenericBrowseForFolder"/> class.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        fBrowser = New System.Windows.Forms.FolderBrowserDialog

    End Sub

    ''' <summary>
    ''' Shows the folder browser dialog and keeps the selected path.
    ''' </summary>
    ''' <param name="textdescription">  the description to show in the dialog.
    ''' </param>
    ''' <returns>  The result of the dialog.
    ''' </returns>
    Public Function ShowIt(ByVal textdescription As String) As DialogResult
        With fBrowser
            .Description = textdescription

            ' SelectedPath is kept whatever the result, Cancel included, so callers should check
            ' the returned DialogResult before reading Directory.
            ShowIt = .ShowDialog()
            fDir = .SelectedPath

        End With
    End Function

    Public Property Directory() As String
        Get
            Return fDir
        End Get
        Set(ByVal value As String)
            ' This value is passed to the dialog as its initial folder, and the next ShowIt overwrites it.
            fDir = value
            fBrowser.SelectedPath = value
        End Set
    End Property

    Private fBrowser As System.Windows.Forms.FolderBrowserDialog
    Private fDir As String
End Class
