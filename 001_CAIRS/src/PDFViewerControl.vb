' A WinForms control that previews document bytes in a WebBrowser by writing them to a temp file
' and navigating to it. DoUpdate debounces: each call stores the newest bytes and replaces a
' one-shot timer, and only when that timer elapses is a uniquely named file written and shown.
' After navigating, the previously shown file is queued in a shared list, and a background thread
' deletes queued files after a delay, holding a lock on that list. Disposal queues the current
' file too. After each render a repeating timer re-focuses the form's active control for a while,
' and errors are reported through the OnException event.
Imports System.IO
Imports System.Threading
Imports Unique.Utilities

Public Class PDFViewerControl

    ''' <summary>
    ''' Path last navigated to, Nothing until the first successful render; it is queued for deletion
    ''' on the next render and on dispose, and OpenFileInExternalWindow opens it.
    ''' </summary>
    Private m_CurrentFilePath As String = Nothing
    ''' <summary>
    ''' Shared between the UI thread and cleanup threads, so every access locks on the list itself.
    ''' </summary>
    Private m_FilesMarkedForDeletionList As List(Of String)
    Private mc_TempFileNamePrefix As String
    Private Const PDF_EXTENSION = ".xps"
    ''' <summary>
    ''' Milliseconds; the default debounce interval for DoUpdate and the delay before cleanup
    ''' deletes files.
    ''' </summary>
    Private Const DELETE_WAIT_TIME As Integer = 3000

    Public Event OnException(ByVal e As Exception)

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        Init()
    End Sub

    Public Sub New(ByVal p_TempFileNamePrefix As String)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        mc_TempFileNamePrefix = p_TempFileNamePrefix
        Init()
    End Sub 'New

    ''' <summary>
    ''' Both constructors call this so the list exists before navigation or the Disposed handler
    ''' locks on it.
    ''' </summary>
    Private Sub Init()
        m_FilesMarkedForDeletionList = New List(Of String)()
    End Sub

    Public Property TemporaryPDFFileNamePrefix() As String
        Get
            Return mc_TempFileNamePrefix
        End Get
        Set(ByVal value As String)
            mc_TempFileNamePrefix = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing is rendered here: for example, three calls one second apart with the default 3000
    ''' produce a single render of the third call's bytes about three seconds after it.
    ''' </summary>
    Public Sub DoUpdate(ByVal fileBytes() As Byte, Optional ByVal waitInterval As Integer = DELETE_WAIT_TIME)
        DoUpdate_StartTimer(fileBytes, waitInterval)
    End Sub

    ''' <summary>
    ''' True only while the timer handler is writing and navigating.
    ''' </summary>
    Private m_inNavigate As Boolean
    Public ReadOnly Property InNavigate() As Boolean
        Get
            Return m_inNavigate
        End Get
    End Property

    ''' <summary>
    ''' The timer handler sets this to True after every run, even when file creation fails, and
    ''' nothing in this class sets it back.
    ''' </summary>
    Private m_didNavigate As Boolean
    Public Property DidNavigate() As Boolean
        Get
            Return m_didNavigate
        End Get
        Set(ByVal value As Boolean)
            m_didNavigate = value
        End Set
    End Property

    Private m_lastFileBytes As Object
    Private Sub DoUpdate_StartTimer(ByVal p_fileBytes As Object, ByVal waitInterval As Integer)
        ' Cancel the timer, if it's running
        If Me.m_timUpdate IsNot Nothing Then
            Me.m_timUpdate.Stop()
            Me.m_timUpdate.Close()
            Me.m_timUpdate = Nothing
        End If

        m_lastFileBytes = p_fileBytes

        ' Start up a new one
        Me.m_timUpdate = New Timers.Timer(waitInterval)
        Me.m_timUpdate.AutoReset = False
        Me.m_timUpdate.Start()
    End Sub

    ''' <summary>
    ''' Returns the new file's path, or Nothing on failure after showing the HTML-encoded error in
    ''' the browser and raising OnException.
    ''' </summary>
    Private Function CreateTempFile(ByVal fileBytes() As Byte) As String
        Try
            ' use XPS so users who view via browser don't see the browser controls - they can just use the controls inside the XPS
            Dim tempPDFFilePath As String = GetFileNameForPDFFile()
            Dim fi As IO.FileInfo = New IO.FileInfo(tempPDFFilePath)
            Using fs As FileStream = fi.Create()
                fs.Write(fileBytes, 0, fileBytes.Length)
                fs.Flush()
                fs.Close()
            End Using
            Return tempPDFFilePath
        Catch ex As Exception
            WebBrowser1.DocumentText = "<font color='red'>Unable to generate preview: <p>" & System.Net.WebUtility.HtmlEncode(ex.Message) & _
                  "<p>" & System.Net.WebUtility.HtmlEncode(ex.StackTrace) & "</font>"
            LogException(New Exception("PDF Viewer Control: Unable to generate the temporary PDF file necessary for viewing the instant preview.", ex))
        End Try
        Return Nothing
    End Function

    Private Function GetFileNameForPDFFile() As String
        Dim fileExtension As String = PDF_EXTENSION
        Dim directory As String = System.IO.Path.GetTempPath()
        ' The prefix is cut to 120 characters and a GUID is added, so prefix "Report" gives
        ' "<temp>\Report-<guid>.xps" and a new preview never overwrites a file the browser may
        ' still be reading.
        Dim fileName As String = FileHelperFunctions.CombinePathAndFileName(directory, Strings.Left(mc_TempFileNamePrefix, 120) & "-" & System.Guid.NewGuid().ToString & fileExtension)
        Return fileName
    End Function

    Private Delegate Sub InvokeNavigate(ByVal filePath As String)
    ''' <summary>
    ''' Called from the timer thread, so it re-enters itself on the UI thread through Invoke. The
    ''' old file is queued only after navigating away from it, so the file on display is never in
    ''' the deletion list.
    ''' </summary>
    Private Sub DoNavigate(ByVal filePath As String)
        If WebBrowser1.IsDisposed Then Return
        If WebBrowser1.InvokeRequired Then
            WebBrowser1.Invoke(New InvokeNavigate(AddressOf DoNavigate), filePath)
            Return
        End If

        WebBrowser1.Navigate(filePath)

        If (m_CurrentFilePath IsNot Nothing) Then
            SyncLock m_FilesMarkedForDeletionList
                m_FilesMarkedForDeletionList.Add(m_CurrentFilePath)
            End SyncLock
        End If
        m_CurrentFilePath = filePath

        DoCleanup()
    End Sub

    Private Sub DoCleanup()
        ' start the thread that waits for and deletes the temp files
        Dim t As Thread = New Thread(New ThreadStart(AddressOf DoCleanupAsync))
        t.Start()
    End Sub

    ''' <summary>
    ''' Runs on its own thread. It walks backwards so RemoveAt does not shift entries not yet
    ''' visited. RemoveAt follows Delete inside the Try, so a file that cannot be deleted stays
    ''' listed and is retried by the next cleanup run.
    ''' </summary>
    Private Sub DoCleanupAsync()
        ' wait 3 seconds to allow browser to download file, otherwise we get "The file could not be downloaded... " errors.
        Thread.Sleep(DELETE_WAIT_TIME)

        SyncLock m_FilesMarkedForDeletionList
            For i = m_FilesMarkedForDeletionList.Count - 1 To 0 Step -1
                Try
                    Dim fileName As String = m_FilesMarkedForDeletionList(i)
                    If File.Exists(fileName) Then
                        File.Delete(fileName)
                    End If
                    m_FilesMarkedForDeletionList.RemoveAt(i)
                Catch ex As Exception
                    If DebugMode Then LogException(New Exception("PDF Viewer Control: Error while trying to delete the temporary file. This message will only be displayed in DEBUG mode. ", ex))
                End Try
            Next
        End SyncLock
    End Sub

    Private Sub PDFViewerControl_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' delete any files associated with this control
        SyncLock m_FilesMarkedForDeletionList
            ' m_CurrentFilePath may be Nothing here; File.Exists returns False for it, so the next
            ' cleanup run simply removes the entry.
            m_FilesMarkedForDeletionList.Add(m_CurrentFilePath)
        End SyncLock
        DoCleanup()
    End Sub

    Public Sub OpenFileInExternalWindow()
        If m_CurrentFilePath Is Nothing Then
            DisplayMessage.ShowMessage(Me.ParentForm, "No PDF available to open in external window.", "PDF Unavailable", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return
        End If

        FileAttachmentControl.OpenPDFFileInShell(m_CurrentFilePath, Me.ParentForm)
    End Sub

    ''' <summary>
    ''' With no handler attached to OnException, the exception is dropped.
    ''' </summary>
    Private Sub LogException(ByVal e As Exception)
        RaiseEvent OnException(e)
    End Sub

    Public Sub ShowExceptionInBrowser(ByVal ex As Exception)
        Dim ep As New Unique.CAIRS.UI.UICore.Utilities.ExceptionPresenter(Me)
        ep.LoadExceptionIntoBrowser(ex, WebBrowser1)
    End Sub

    Private WithEvents m_timUpdate As Timers.Timer
    ''' <summary>
    ''' Created without a SynchronizingObject, the timer raises this on a thread-pool thread, which
    ''' is why DoNavigate marshals to the UI thread. The Finally block clears InNavigate even if
    ''' writing or navigation throws.
    ''' </summary>
    Private Sub m_timUpdate_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles m_timUpdate.Elapsed
        Try
            m_timUpdate.Stop()
            m_timUpdate = Nothing

            m_inNavigate = True

            Dim fileBytes As Byte() = m_lastFileBytes

            Dim filePath As String = CreateTempFile(fileBytes)
            If filePath IsNot Nothing Then
                DoNavigate(filePath)
            End If

            ' Started even when no file was created.
            StartResetFocusTimer()

        Finally
            DidNavigate = True
            m_inNavigate = False
        End Try

    End Sub

    Private WithEvents m_timResetFocus As Timers.Timer
    Private m_tickCount As Integer
    ''' <summary>
    ''' At 100 ms per tick, the limit of 50 ticks gives about five seconds. Returning early for a
    ''' missing form or active control keeps the timer running, and the count still advances. On
    ''' Error Resume Next ignores Invoke failures, such as a handle being destroyed meanwhile.
    ''' </summary>
    Private Sub m_timResetFocus_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles m_timResetFocus.Elapsed
        m_tickCount += 1

        ' Loop for a limited number of ticks, or until the WebBrowser control gets focus.
        If m_tickCount > 50 Then
            m_timResetFocus.Stop()
            m_tickCount = 0
            Return
        End If

        ' If the Form is disposed, nothing exists.
        Dim theForm As Form = FindForm()
        If theForm Is Nothing Then Return

        ' If no control has focus, then we don't have to do anything.
        Dim focusedControl As Control = theForm.ActiveControl()
        If focusedControl Is Nothing Then Return

        If focusedControl.IsDisposed Then
            ' When the user closes a form, this control might find another control that was disposed.
            ' So, wait.
            m_timResetFocus.Stop()
            m_tickCount = 0
            Return
        End If
        On Error Resume Next
        focusedControl.Invoke(New InvokeFocus(AddressOf DoInvokeFocus))
    End Sub

    Private Delegate Sub InvokeFocus()
    ''' <summary>
    ''' Runs on the active control's thread and checks the form again, because it may have closed
    ''' between the tick and this call.
    ''' </summary>
    Private Sub DoInvokeFocus()
        Dim theForm As Form = FindForm()
        If theForm Is Nothing Then Return
        If theForm.IsDisposed Then Return
        Dim ctrl As Control = theForm.ActiveControl
        If ctrl Is Nothing Then Return
        ctrl.Focus()
    End Sub

    ''' <summary>
    ''' m_tickCount is not reset here, so restarting during a run continues the earlier count toward
    ''' 50.
    ''' </summary>
    Private Sub StartResetFocusTimer()
        If Me.m_timResetFocus IsNot Nothing Then
            Me.m_timResetFocus.Stop()
            Me.m_timResetFocus.Close()
            Me.m_timResetFocus = Nothing
        End If

        Me.m_timResetFocus = New Timers.Timer(100)
        Me.m_timResetFocus.AutoReset = True
        Me.m_timResetFocus.Start()
    End Sub

End Class
