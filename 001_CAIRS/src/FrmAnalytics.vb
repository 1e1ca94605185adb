' Shows when analytics were last sent for the current customer and lets the user either upload a
' fresh analytics bundle to a web service or save it as a JSON file. On load, a pool thread
' fetches the customer's details by POST and hands an Info to the UI thread through Progress.
' ReportDateProgress then decides which of the send and download buttons is usable and whether a
' customer name must be typed. Both buttons first pass HasCustomerName, then gather the bundle off
' the UI thread with GetAnalyticBundle, which reports Status messages to LabelStatus and yields
' Nothing on failure.
Imports Unique.Meta.SystemLibrary
Imports Unique.Utilities
Imports Unique.CAIRS.WPF.Util
Imports Newtonsoft.Json
Imports System.Net

Public Class FrmAnalytics
    ''' <summary>
    ''' Carries the result of the last-sent lookup from the worker thread to ReportDateProgress;
    ''' IsException switches the form into download-only mode.
    ''' </summary>
    Private Class Info
        Public CustomerName As String
        Public BundleDate As String
        Public IsException As Boolean
        Public TextColor As Color
    End Class

    ''' <summary>
    ''' One status line for LabelStatus; callers build a new instance per report because Progress
    ''' applies it later on the UI thread, so a reused object could change before it is shown.
    ''' </summary>
    Public Class Status
        Public Message As String = String.Empty
        Public TextColor As Color = Color.Black

        Public Sub New()

        End Sub

        Public Sub New(message As String)
            Me.Message = message
            Me.TextColor = Color.Black
        End Sub
    End Class

    ''' <summary>
    ''' Set by ReportDateProgress when the server returns no customer name; HasCustomerName then
    ''' requires the text box before send or download.
    ''' </summary>
    Public NeedCustomerName As Boolean = False

    Private Sub FrmAnalytics_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Progress is created here on the UI thread, so ReportDateProgress runs there even
            ' though GetLastBundleDate reports from a pool thread; the task is not awaited and
            ' Load returns at once.
            Dim progress = New Progress(Of Info)(AddressOf ReportDateProgress)
            Dim loadTask = Task.Run(Sub() GetLastBundleDate(progress))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GetLastBundleDate(progress As IProgress(Of Info))

        Try
            Dim modelAnalytic As AnalyticInfo = GetAnalyticInfo()
            Dim infoTemp As Info = New Info
            ' The body is just the customer GUID serialized as a JSON string value.
            Dim json = JsonConvert.SerializeObject(modelAnalytic.Customer.CustomerGuid)
            Dim lcUrl As String = $"{modelAnalytic.Url}/api/Analytics/GetCustomerDetails"

            Dim loHttp As HttpWebRequest = DirectCast(WebRequest.Create(lcUrl), HttpWebRequest)
            loHttp.ContentType = "application/json"
            loHttp.Method = "POST"
            ' ContentLength uses the character count, which matches the byte count because ASCII
            ' encodes one byte per character.
            loHttp.ContentLength = json.Length
            loHttp.AllowAutoRedirect = False

            'write the stream for the body
            Dim sw As IO.Stream = CType(loHttp.GetRequestStream(), IO.Stream)
            Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(json)
            sw.Write(bytes, 0, bytes.Length)
            sw.Close()

            'Get response
            Dim response As HttpWebResponse = DirectCast(loHttp.GetResponse(), HttpWebResponse)

            Dim output As String
            Using reader As IO.StreamReader = New IO.StreamReader(response.GetResponseStream())
                output = reader.ReadToEnd()
            End Using

            ' Deserializing happens before the status check, so a body that is not valid JSON goes
            ' to the Catch instead of the Else branch.
            Dim modelServer As CustomerDetails = JsonConvert.DeserializeObject(Of CustomerDetails)(output)

            If response.StatusCode = HttpStatusCode.OK Then
                infoTemp.BundleDate = $"Last sent: {modelServer.DateCreated}"
                infoTemp.CustomerName = modelServer.CustomerName
            Else
                ' Statuses that are not OK but still reach here show only the status name, with no
                ' customer name set.
                infoTemp.BundleDate = response.StatusCode.ToString
            End If

            progress.Report(infoTemp)

        Catch ex As Exception
            ' Any failure, including one rethrown by GetAnalyticInfo, becomes a red message with
            ' IsException set, which hides the send button.
            Dim InfoException As Info = New Info
            InfoException.BundleDate = ex.Message
            InfoException.IsException = True
            InfoException.TextColor = Color.Red
            progress.Report(InfoException)

        End Try


    End Sub

    ''' <summary>
    ''' Rethrows when the transfer fails, so the caller's Catch reports the original error.
    ''' </summary>
    Private Function GetAnalyticInfo() As AnalyticInfo

        ' The named query is run by WinController.TransferControl, and its result is read from the
        ' model's HashTable under the AnalyticInfo key.
        Dim model As ModelState = New ModelState("SystemMetadataMain.SELECT.GetAnalyticInfo")

        Try

            WinController.TransferControl(model)
            Return model.HashTable("AnalyticInfo")

        Catch ex As Exception
            Throw
        End Try

    End Function

    Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CloseBtn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Button state follows from the send button: on success the send button is enabled, so
    ''' download is disabled; on an exception send becomes disabled and hidden, so download becomes
    ''' enabled and visible (Not False gives True).
    ''' </summary>
    Private Sub ReportDateProgress(rep As Info)
        LabelLastSent.Text = rep.BundleDate
        CustomerNameTextBox.Text = rep.CustomerName
        ' An empty name also reveals the name label and text box so the user can type one.
        If String.IsNullOrEmpty(rep.CustomerName) Then
            CustomerNameLabel.Visible = True
            CustomerNameLabel.Enabled = True
            CustomerNameTextBox.Visible = True
            CustomerNameTextBox.Enabled = True
            NeedCustomerName = True
        End If

        If rep.IsException Then
            SendAnalyticsButton.Enabled = False
            SendAnalyticsButton.Visible = False
        Else
            SendAnalyticsButton.Enabled = True
        End If
        DownloadAnalyticsButton.Enabled = Not SendAnalyticsButton.Enabled
        DownloadAnalyticsButton.Visible = Not SendAnalyticsButton.Visible
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Progress(Of Status), so the label can be set directly.
    ''' </summary>
    Private Sub ReportProgress(status As Status)
        LabelStatus.ForeColor = status.TextColor
        LabelStatus.Text = status.Message
    End Sub

    Private Function HasCustomerName() As Boolean
        ' For example, with NeedCustomerName True and an empty text box, this returns False and
        ' shows the prompt; with NeedCustomerName False it always returns True.
        If NeedCustomerName AndAlso String.IsNullOrEmpty(CustomerNameTextBox.Text) Then
            LabelStatus.ForeColor = Color.Red
            LabelStatus.Text = "Please enter a customer name"
            Return False
        Else
            Return True
        End If

    End Function

    Private Async Sub DownloadAnalyticsButton_Click(sender As Object, e As EventArgs) Handles DownloadAnalyticsButton.Click
        If HasCustomerName() Then
            Dim progress = New Progress(Of Status)(AddressOf ReportProgress)
            Dim downloadTask = Task.Run(Function() DownloadAnalyticData(progress))
            ' Awaiting keeps the UI thread free while the bundle is gathered, so posted status
            ' updates are applied as they arrive. A failed gather yields Nothing and has already
            ' shown its error in red, so nothing is downloaded.
            Dim bundle = Await downloadTask
            If bundle IsNot Nothing Then DownloadBundle(bundle)
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the Await, so it updates LabelStatus directly instead of through
    ''' Progress.
    ''' </summary>
    Private Sub DownloadBundle(bundle As Analytics)
        Try
            LabelStatus.Text = "Serializing data..."
            Dim data = New ZippedData With {
                .ZippedBundle = bundle.ZippedBundle
            }
            Dim json = JsonConvert.SerializeObject(data)

            LabelStatus.Text = "Perparing download..."
            ' The current date-time string is offered as the file name; an empty or Nothing path
            ' is treated as a cancelled dialog.
            Dim path As String = MetaFileSelector.SelectNewFile("Analytics", DateTime.Now.ToString)

            If String.IsNullOrEmpty(path) Then
                LabelStatus.Text = "Download cancelled"
            Else
                LabelStatus.Text = "Saving file..."
                System.IO.File.WriteAllText(path, json)
                LabelStatus.ForeColor = Color.Green
                LabelStatus.Text = "Download complete"
            End If

        Catch ex As Exception
            LabelStatus.ForeColor = Color.Red
            LabelStatus.Text = ex.Message
        End Try
    End Sub

    Private Sub SendAnalyticsButton_Click(sender As Object, e As EventArgs) Handles SendAnalyticsButton.Click
        If HasCustomerName() Then
            ' Resets the color left by an earlier red or green message; the send task is not
            ' awaited, and its outcome arrives only through ReportProgress.
            LabelStatus.ForeColor = Color.Black
            Dim progress = New Progress(Of Status)(AddressOf ReportProgress)
            Dim sendTask = Task.Run(Sub() SendAnalyticData(progress))
        End If
    End Sub

    Private Async Function DownloadAnalyticData(progress As IProgress(Of Status)) As Task(Of Analytics)
        ' Returns Nothing when GetAnalyticBundle failed, which the click handler checks before
        ' saving.
        Dim bundle = Await Task.Run(Function() GetAnalyticBundle(progress))
        Return bundle
    End Function

    Private Async Sub SendAnalyticData(progress As IProgress(Of Status))
        Dim bundle = Await Task.Run(Function() GetAnalyticBundle(progress))
        ' A failed gather has already reported its error, so nothing is uploaded.
        If bundle Is Nothing Then Return
        Await Task.Run(Sub() SendDataToUnique(bundle, progress))
    End Sub

    ''' <summary>
    ''' On any failure the Catch reports the message in red and the function ends without a Return,
    ''' so the caller receives Nothing.
    ''' </summary>
    Private Async Function GetAnalyticBundle(progress As IProgress(Of Status)) As Task(Of Analytics)
        Dim model As ModelState = New ModelState("SystemMetadataMain.SELECT.GetAnalyticBundle")

        ' This runs on a pool thread, so the text box is read through Invoke on the UI thread.
        model.HashTable("CustomerName") = CStr(Invoke(Function() CustomerNameTextBox.Text))
        Dim status = New Status
        Try
            status.Message = "Gathering data..."
            progress.Report(status)
            WinController.TransferControl(model)
            status = New Status
            status.Message = "Returning data..."
            progress.Report(status)

            ' The query's result is JSON text stored under the Bundle key.
            Dim json = model.HashTable("Bundle").ToString
            Dim bundleData = JsonConvert.DeserializeObject(Of Analytics)(json)
            Return bundleData
        Catch ex As Exception
            Dim exception As Exception = ex
            status = New Status
            status.Message = exception.Message
            status.TextColor = Color.Red
            progress.Report(status)
        End Try

    End Function

    Private Async Sub SendDataToUnique(bundle As Analytics, progress As IProgress(Of Status))
        Dim status As Status

        status = New Status("Uploading data to Contoso...")
        progress.Report(status)

        Try
            Dim data = New ZippedData
            ' A bundle of Nothing makes this line throw, and the Catch reports it in red.
            data.ZippedBundle = bundle.ZippedBundle
            Dim json = JsonConvert.SerializeObject(data)

            ' The upload goes to the base URL carried by the bundle, not the one from
            ' GetAnalyticInfo.
            Dim lcUrl As String = $"{bundle.Url}/api/Analytics/InsertAnalytics"

            Dim loHttp As HttpWebRequest = DirectCast(WebRequest.Create(lcUrl), HttpWebRequest)
            loHttp.ContentType = "application/json"
            loHttp.Method = "POST"
            loHttp.ContentLength = json.Length
            loHttp.AllowAutoRedirect = False

            'write the stream for the body
            Dim sw As IO.Stream = CType(loHttp.GetRequestStream(), IO.Stream)
            Dim bytes As Byte() = System.Text.Encoding.ASCII.GetBytes(json)
            sw.Write(bytes, 0, bytes.Length)
            sw.Close()

            'Get response
            Dim response As HttpWebResponse = DirectCast(loHttp.GetResponse(), HttpWebResponse)

            Dim output As String
            Using reader As IO.StreamReader = New IO.StreamReader(response.GetResponseStream())
                output = reader.ReadToEnd()
            End Using

            status = New Status
            ' Green marks a completed upload; any other status that reaches here is shown in red
            ' by name.
            If response.StatusCode = HttpStatusCode.OK Then
                status.Message = "Data upload complete"
                status.TextColor = Color.Green
                progress.Report(status)
            Else
                status.Message = $"status : {response.StatusCode}"
                status.TextColor = Color.Red
                progress.Report(status)
            End If
        Catch ex As Exception
            Dim exception As Exception = ex
            status = New Status
            status.Message = exception.Message
            status.TextColor = Color.Red
            progress.Report(status)
        End Try
    End Sub

End Class
