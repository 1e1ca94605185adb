' Lets the user pick a certificate from the current user's personal store and a certificate file
' path, then saves that path to application settings. Load fills the path box and
' m_orgCertFilePath from the saved CertificatePath, and the browse button replaces both. OK runs
' the store selection first, keeps the typed password for CertificatePassword, checks that the
' path's folder still exists, then saves the settings and closes. CertificateSuccess tells the
' caller whether a store certificate was chosen, and Cancel clears it.
Imports System.Security.Cryptography

Public Class FrmSaveCertificate
    Inherits System.Windows.Forms.Form

    Private m_webService As Unique.CAIRS.ClientFacade.ClientFacadeController.CAIRSWebService
    Private m_openFileDialog As OpenFileDialog = New OpenFileDialog()
    Private m_orgCertFilePath As String
    ''' <summary>
    ''' Set by ValidateCertificate and by Cancel. Callers read it through CertificateSuccess after
    ''' the form closes.
    ''' </summary>
    Private m_certificateSuccess As Boolean = False
    Private m_newCertFilePath As String
    Private m_TmpCertPass As String

    Public Sub New(ByRef webService As Unique.CAIRS.ClientFacade.ClientFacadeController.CAIRSWebService)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_webService = webService
    End Sub

    ReadOnly Property CertificatePassword() As String
        Get
            Return m_TmpCertPass
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            ' If the selection fails or is dismissed, the form stays open and m_TmpCertPass keeps
            ' its earlier value. Once selection succeeds, the password is captured before the
            ' folder check, so it is kept even if that check then stops the save.
            If (Not ValidateCertificate()) Then
                Exit Sub
            End If

            m_TmpCertPass = txtpassword1.Text

            ' Only the folder of m_orgCertFilePath is tested, not the file itself. The settings
            ' below are written from txtCertPath.Text.
            If (Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(m_orgCertFilePath))) Then
                DisplayMessage.Show("Certificate no longer exists in this location, please navigate to new location.", _
                       Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Both settings get the same value. Save persists them so the next Load shows this
            ' path.
            My.Settings.tmpCertificatePath = txtCertPath.Text
            My.Settings.CertificatePath = txtCertPath.Text
            My.Settings.Save()

        Catch ex As Exception
            ' Any exception keeps the form open and shows the full exception text, including its
            ' stack trace.
            DisplayMessage.Show("There was a error setting your certificate path." + vbCrLf + vbCrLf + ex.ToString(), _
                               Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Me.Close()


    End Sub

    Private Function ValidateCertificate() As Boolean

        ' "my" is the current user's personal store. OpenExistingOnly makes Open fail rather than
        ' create the store, and that failure is caught below. The Finally block closes the store
        ' on every path.
        Dim personalCertificateStore As New X509Certificates.X509Store("my", System.Security.Cryptography.X509Certificates.StoreLocation.CurrentUser)

        Try

            Dim collection As X509Certificates.X509Certificate2Collection
            Dim foundCert As System.Security.Cryptography.X509Certificates.X509Certificate2

            personalCertificateStore.Open(System.Security.Cryptography.X509Certificates.OpenFlags.ReadWrite Or System.Security.Cryptography.X509Certificates.OpenFlags.OpenExistingOnly)

            DisplayMessage.ShowMessage("Got Store", MsgBoxStyle.OkOnly, Nothing)


            collection = personalCertificateStore.Certificates

            ' SelectFromCollection shows a modal picker. With SingleSelection it returns at most
            ' one certificate, and an empty result means the user picked nothing, which returns
            ' False.
            Dim possibles As X509Certificates.X509Certificate2Collection = X509Certificates.X509Certificate2UI.SelectFromCollection(collection, "Certificates", "Please select a certificate..", X509Certificates.X509SelectionFlag.SingleSelection)

            If possibles.Count = 0 Then
                m_certificateSuccess = False
            Else

                foundCert = possibles(0)
                m_certificateSuccess = True

            End If


        Catch ex As Exception
            DisplayMessage.Show("There was a error validating your certificate.  Check location and/or expiration of certificate." + vbCrLf + vbCrLf + ex.Message, _
                   Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            m_certificateSuccess = False
        Finally
            personalCertificateStore.Close()
        End Try

        Return m_certificateSuccess
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_certificateSuccess = False
        Me.Close()
    End Sub


    Private Sub btnFindCertPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindCertPath.Click
        SetupOpenFileDialog()
        Dim ofdResult As DialogResult = m_openFileDialog.ShowDialog()


        ' Both the text box and m_orgCertFilePath take the chosen file, so the folder check on OK
        ' tests this new location.
        If ofdResult = Windows.Forms.DialogResult.OK Then
            If m_openFileDialog.FileName <> "" Then
                txtCertPath.Text = m_openFileDialog.FileName
                m_orgCertFilePath = m_openFileDialog.FileName

                m_newCertFilePath += "PersonalCertificate_" & Now.Year & Now.Month & Now.Day & Now.Hour & Now.Minute & Now.Second & System.IO.Path.GetExtension(m_orgCertFilePath)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs before every browse. The first filter lists the common certificate extensions, and the
    ''' second allows any file.
    ''' </summary>
    Private Sub SetupOpenFileDialog()
        With m_openFileDialog
            .Multiselect = False
            .Filter = "Certificate Files(*.pfx;*.p12;*.cer;*.der;*.p7c;*.pem)|*.pfx;*.p12;*.cer;*.der;*.p7c;*.pem|All files (*.*)|*.*"
        End With
    End Sub


    Public ReadOnly Property CertificateSuccess() As Boolean
        Get
            Return m_certificateSuccess
        End Get
    End Property

    ''' <summary>
    ''' The password box is cleared on every load, so a password is never shown again. m_TmpCertPass
    ''' changes only when OK passes selection.
    ''' </summary>
    Private Sub FrmSaveCertificate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtCertPath.Text = My.Settings.CertificatePath
        txtpassword1.Text = ""
        m_orgCertFilePath = My.Settings.CertificatePath

    End Sub
End Class
