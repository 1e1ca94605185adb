' An About dialog. On load it fills its labels from the assembly's application info and from the
' connection setting. OK closes it, and the two link labels hand their targets to the shell.
' Double-clicking the picture box builds a fuller report. That report asks the controller for the
' server component version and the database version through ModelState requests, then shows the
' combined lines in a message box. The connection type in both the label and the report comes from
' Gateway.Settings.UseWebService.
Imports System.IO
Imports System.Reflection

Imports Unique.Base
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Imports Unique.Framework.SystemSetting.Data

Public NotInheritable Class FrmAbout


#Region "ctors"
    Public Sub New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

    Private Sub FrmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set the title of the form.
        Dim applicationTitle As String
        ' An empty title falls back to the assembly name, with any extension removed.
        If My.Application.Info.Title <> "" Then
            applicationTitle = My.Application.Info.Title
        Else
            applicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", applicationTitle)
        ' Initialize all of the text displayed on the About Box.
        LabelProductName.Text = My.Application.Info.ProductName
        LabelVersion.Text = String.Format("Client Version {0}.{1}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        LabelCopyright.Text = My.Application.Info.Copyright
        LabelCompanyName.Text = My.Application.Info.CompanyName
        lblConnectionType.Text = String.Format("Connection Type {0}", GetConnectionType())
        lblDesc.Text = My.Application.Info.Description

        Dim dtStr As String = String.Format(".net framework version: 4.7.2 ({0})", System.Environment.Version.ToString)
        lblNetFramework.Text = dtStr.ToString

        Try
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sends a Maintenance.GetDatabaseVersion request through WinController and reads the dataset
    ''' from the state's "DataSet" entry. Only the first row of the first table is used. Any
    ''' exception leaves the "Database not available" text.
    ''' </summary>
    Private Function GetDBVersion() As String
        Dim Ms As New ModelState("Maintenance.GetDatabaseVersion")
        Dim version As String = "Database not available"

        Try
            WinController.TransferControl(Ms)
            Dim ds As DataSet = CType(Ms.HashTable("DataSet"), DataSet)

            If ADOMod.IsDatasetWithRows(ds) Then
                version = "Database Version: " & ds.Tables(0).Rows(0).Item(Global.Unique.CAIRS.Common.Schema.Version.Fields.Version_Number.ToString).ToString

                ' The conversion date is appended only when the column holds a value; DBNull keeps
                ' just the version number.
                If Not ds.Tables(0).Rows(0).Item(Global.Unique.CAIRS.Common.Schema.Version.Fields.Conversion_Date.ToString) Is System.DBNull.Value Then
                    version = version & " ,Date: " & ds.Tables(0).Rows(0).Item(Global.Unique.CAIRS.Common.Schema.Version.Fields.Conversion_Date.ToString).ToString
                End If
            End If

        Catch ex As Exception
        End Try

        Return version
    End Function

    ''' <summary>
    ''' Shared by the load label and the double-click report, so both always agree.
    ''' </summary>
    Private Function GetConnectionType() As String
        If Gateway.Settings.UseWebService Then
            Return "Web Service Connection"
        Else
            Return "Local SQL Connection"
        End If
    End Function
    ''' <summary>
    ''' Same request pattern, reading "ReturnValue". An empty string keeps the "Server not
    ''' available" default. A missing entry makes ToString throw, which is caught and also keeps the
    ''' default.
    ''' </summary>
    Private Function GetLORVEBEXVersion() As String
        Dim Ms As New ModelState("Maintenance.GetDAOVersion")
        Dim version As String = "Server not available"

        Try
            WinController.TransferControl(Ms)
            If (Ms.HashTable("ReturnValue").ToString <> "") Then
                version = Ms.HashTable("ReturnValue").ToString
            End If

        Catch ex As Exception
        End Try

        Return version
    End Function

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub LlblUniqueUrl_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LlblUniqueUrl.LinkClicked
        ' The link data is set first, then its text is handed to Process.Start, which opens it
        ' with the default handler.
        e.Link.LinkData = "http://www.vendor.example"
        Process.Start(e.Link.LinkData.ToString)

    End Sub
    Private Sub linkDeploymentLocation_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkDeploymentLocation.LinkClicked
        ' Opens Explorer on the folder the application started from.
        Process.Start("Explorer.exe", Application.StartupPath)
    End Sub

    ''' <summary>
    ''' The server and database lookups run only here, so loading the dialog makes no controller
    ''' calls. The report lines are joined with vbCrLf.
    ''' </summary>
    Private Sub ShowAboutMessage()
        Dim msg As String = String.Format("Client Version {0}", My.Application.Info.Version.ToString)
        msg &= Microsoft.VisualBasic.vbCrLf
        msg &= String.Format("LORVEBEX Version {0}", GetLORVEBEXVersion())
        msg &= Microsoft.VisualBasic.vbCrLf
        msg &= String.Format("Client Revision {0}", 1)
        msg &= Microsoft.VisualBasic.vbCrLf
        msg &= String.Format("Server Revision {0}", ApplicationData.Settings.ServerRevision)
        msg &= Microsoft.VisualBasic.vbCrLf
        msg &= GetDBVersion()
        msg &= Microsoft.VisualBasic.vbCrLf
        msg &= GetConnectionType()

        DisplayMessage.Show(msg, "Version & Patch Numbers", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub PictureBox1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDoubleClick
        ShowAboutMessage()
    End Sub

End Class
