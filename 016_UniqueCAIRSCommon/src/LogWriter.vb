' Collects log text in memory and writes it to a file in one step. Write, WriteLine and the
' section helpers only append to a StringBuilder. WriteFile opens the file, appending to it or
' overwriting it according to AppendCurrentLog, writes the buffer and clears it. Dispose writes
' any text still pending, so a Using block saves it.
Imports System.IO

Public Class LogWriter
    Implements IDisposable

    Private m_lineDelimiter As String = "-----------------------------"
    Private m_endSectionDelimiter As String = "/-----------------------------"
    Private m_logBuffer As System.Text.StringBuilder
    Private m_logFilePath As String
    Private m_appendLog As Boolean

    ' IDisposable
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Public Sub New(ByVal logFilePath As String, Optional ByVal appendCurrentFile As Boolean = True)
        MyBase.New()

        m_logBuffer = New System.Text.StringBuilder
        m_logFilePath = logFilePath
        m_appendLog = appendCurrentFile

        Dim dir As String

        ' Only a backslash counts as a folder separator. "logs\app.log" creates folder "logs" when
        ' it is missing, while a bare file name, or a path that uses only forward slashes, creates
        ' no folder.
        If (logFilePath.Contains("\")) Then
            dir = logFilePath.Substring(0, logFilePath.LastIndexOf("\"))
        Else
            dir = ""
        End If

        If dir <> "" AndAlso Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)

    End Sub

    ''' <summary>
    ''' This returns the builder itself rather than a copy, so appends made through it go into the
    ''' next WriteFile. After ClearBuffer or WriteFile, the returned object is no longer the one in
    ''' use.
    ''' </summary>
    Public Function CurrentBuffer() As System.Text.StringBuilder
        Return m_logBuffer
    End Function

    Public Property AppendCurrentLog() As Boolean
        Set(ByVal value As Boolean)
            m_appendLog = value
        End Set
        Get
            Return m_appendLog
        End Get
    End Property
    Public Sub ClearBuffer()
        m_logBuffer = New System.Text.StringBuilder
    End Sub

    Public Sub WriteLine(ByVal message As String)
        Me.m_logBuffer.Append(message & vbNewLine)
    End Sub


    Public Sub StartSection()
        ' The date is the current local time in the default culture's format.
        Me.m_logBuffer.Append(vbNewLine & m_lineDelimiter & vbNewLine & "Date: " & Now.ToString & vbNewLine)
    End Sub

    Public Sub EndSection()
        Me.m_logBuffer.Append(vbNewLine & m_endSectionDelimiter & vbNewLine)
    End Sub
    Public Sub WriteSection(ByVal message As String)
        StartSection()
        Me.m_logBuffer.Append(message)
        EndSection()
    End Sub

    Public Sub NewLine()
        Me.m_logBuffer.Append(vbNewLine & m_lineDelimiter & vbNewLine)

    End Sub

    Public Sub Write(ByVal message As String)
        Me.m_logBuffer.Append(message)
    End Sub

    Public Sub WriteFile()
        ' Write the Buffer to the File
        Dim sw As StreamWriter = Nothing

        ' The buffer is cleared in Finally, so its text is discarded even when opening or writing
        ' the file fails.
        Try
            sw = New StreamWriter(m_logFilePath, m_appendLog)
            sw.Write(m_logBuffer.ToString)
        Finally

            If Not sw Is Nothing Then sw.Close()
            ClearBuffer()

        End Try
    End Sub

    Public Property StartLineDelimiter() As String
        Get
            Return m_lineDelimiter
        End Get
        Set(ByVal Value As String)
            m_lineDelimiter = Value
        End Set
    End Property
    Public Property EndLineDelimiter() As String
        Get
            Return m_endSectionDelimiter
        End Get
        Set(ByVal Value As String)
            m_endSectionDelimiter = Value
        End Set
    End Property

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag is set on every call, so only the first Dispose can write the remaining text.
        If Not Me.disposedValue Then
            If disposing Then
                Try
                    ' Any remaining text is flushed, and write errors are ignored. An empty buffer
                    ' does not open the file, so it is left as it is.
                    If m_logBuffer IsNot Nothing AndAlso m_logBuffer.Length > 0 Then WriteFile() ' if possible save log file
                Catch ex As Exception
                End Try
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub


#End Region

End Class
