Imports Unique.CoreBase
Imports Unique.UtilityBase

Public Class Trace

    Private Const mc_FILENAME As String = "TraceLog.txt"
    Private m_TRACE_LOG As String = "C:\Unique\Settings\CAIRS\TraceLogTraceLog.txt"

    Private Const mc_BACKSLASH As String = "\"
    Private Const mc_COLON As String = ":"
    Private Const mc_SPACE As String = " "

    Public Sub Tracer(Optional ByVal message As String = "")
        Dim strFunction As String
        ' True captures file and line data. Frame 1 is the method that called Tracer.
        Dim st As New StackTrace(True)
        Dim arrayStackTrace As String()
        Dim arrayCodeFile As String()
        Dim sw As System.IO.StreamWriter = Nothing
        Try
            If Not System.IO.Directory.Exists(System.IO.Path.GetDirectoryName(m_TRACE_LOG)) Then
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(m_TRACE_LOG))
            End If
            ' The header line is written only when the log file is first created.
            If Not System.IO.File.Exists(m_TRACE_LOG) Then
                sw = System.IO.File.CreateText(m_TRACE_LOG)
                'Add initial line and close the file
                sw.Write("Trace Log " + Format(Now()) + vbCrLf + vbCrLf)
                sw.Flush()
                sw.Close()
            End If

            'CONVERT STACK TRACE INTO PASSABLE STRING
            arrayStackTrace = st.GetFrame(1).ToString.Split(mc_SPACE)
            'SPLIT THE STRING INTO THE CLASS AND FILENAME ARRAY
            arrayCodeFile = arrayStackTrace(6).Split(mc_BACKSLASH)
            'GET THE LOCATION OF THE LAST ELEMENT OF THE FILE NAME ARRAY
            Dim iTraceFileName As Integer = arrayCodeFile.GetUpperBound(0)
            'STORE THE METHOD NAME, ALSO REMOVE THE WORD AT END (-2)
            strFunction = Now.ToString & " - " & arrayStackTrace(0) & mc_COLON & mc_SPACE & arrayCodeFile(iTraceFileName).Substring(0, arrayCodeFile(iTraceFileName).Length - 2) & message

            'Append a line.
            sw = System.IO.File.AppendText(m_TRACE_LOG)
            sw.WriteLine(strFunction)
            sw.Flush()
            sw.Close()
        Catch ex As Exception
            ' Tracing failures never reach the caller; they go to the event log only.
            EventLogWriter.WriteToEventLog(ex.ToString, EventLogEntryType.Error)
        Finally
            ' This closes the writer when an exception interrupts the block; closing an
            ' already closed writer has no effect.
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Sub

End Class
