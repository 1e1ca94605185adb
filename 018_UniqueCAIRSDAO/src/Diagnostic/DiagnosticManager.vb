Imports Unique.Utilities


Namespace Diagnostic
    ' This may be better placed in Common or Utilities except for its dependence on ModelState
    ' possibly could remove dependency by getting/setting HashTable("DiagnosticResults") or exposing.

    Public Class Manager
        ''' <summary>
        ''' Starts the diagnostic process.
        ''' </summary>
        ''' <param name="ms">Model state</param>
        ''' <param name="dbCmd">Data command representing the executing query</param>
        ''' <returns>Process info</returns>
        ''' <remarks>Returns nothing/null if not in Diagnostic mode</remarks>
        Public Shared Function StartDiagnostic(ByVal ms As ModelState, ByVal dbCmd As IDbCommand) As ProcessInfo
            ' Returns Nothing when not in diagnostic mode or when there is no command.
            ' StopDiagnostic accepts Nothing, so callers can pair the two calls without checking.
            If Not IsDiagnosticMode(ms) Then Return Nothing
            If dbCmd Is Nothing Then Return Nothing
            ' For example, "Query:  SELECT 1" (two spaces after the colon).
            Return CreateProcessInfo("Query:  " & dbCmd.CommandText)
        End Function


        ''' <summary>
        ''' Starts the diagnostic process.
        ''' </summary>
        ''' <param name="ms">Model state</param>
        ''' <param name="dbCmd">Data command representing the executing query</param>
        ''' <param name="queryPrefix">Text describing the query (like '... Full Name Query' etc.)</param>
        ''' <returns>Process info</returns>
        ''' <remarks>Returns nothing/null if not in Diagnostic mode</remarks>
        Public Shared Function StartDiagnostic(ByVal ms As ModelState, ByVal dbCmd As IDbCommand, ByVal queryPrefix As String) As ProcessInfo
            If Not IsDiagnosticMode(ms) Then Return Nothing
            If dbCmd Is Nothing Then Return Nothing
            ' For example, prefix "Name Query" gives "Name Query:  SELECT 1".
            Return CreateProcessInfo(queryPrefix & ":  " & dbCmd.CommandText)
        End Function


        ''' <summary>
        ''' Starts the diagnostic process for a non-query process
        ''' </summary>
        ''' <param name="ms">Model State</param>
        ''' <param name="description">Text description for diagnostics purpose.</param>
        ''' <returns>Process info</returns>
        ''' <remarks>Returns nothing/null if not in Diagnostic mode</remarks>
        Public Shared Function StartDiagnostic(ByVal ms As ModelState, ByVal description As String) As ProcessInfo
            If Not IsDiagnosticMode(ms) Then Return Nothing
            Return CreateProcessInfo("Description:  " & description)
        End Function


        ''' <summary>
        ''' Creates the process info. 
        ''' </summary>
        ''' <param name="fullDescription">Text describing the query</param>
        ''' <returns>A new processingInfo object (with timer started)</returns>
        ''' <remarks>Private because the starting commands are protected against a non-diagnostic state</remarks>
        Private Shared Function CreateProcessInfo(ByVal fullDescription As String) As ProcessInfo
            ' The timer starts here, so any work done before this call is not counted.
            Dim pi As New ProcessInfo
            pi.Description = fullDescription
            pi.Timer.Start()
            Return pi
        End Function


        ''' <summary>
        ''' Stops the timer for processInfo and appends the results.
        ''' </summary>
        ''' <param name="ms">Model State that contains the Diagnostic results.</param>
        ''' <param name="diagnosticInfo">ProcessInfo is descriptions and timer</param>
        ''' <remarks>Does nothing if processInfo or processDescripton were Nothing (when not in Diagnostic Mode).</remarks>
        Public Shared Sub StopDiagnostic(ByVal ms As ModelState, ByVal diagnosticInfo As ProcessInfo)
            ' The timer is stopped even when ms is Nothing, but in that case the result is
            ' discarded.
            If diagnosticInfo Is Nothing Then Return
            diagnosticInfo.Timer.Stop()

            If ms Is Nothing Then Return
            Dim existingDiagnosticInfo As String = Diagnostic.Manager.DiagnosticResults(ms)
            ' For example, existing "" with 42 ms and "Query:  SELECT 1" gives "MS Elapsed:  42
            ' Query:  SELECT 1" followed by a blank line. Entries are appended in the order they
            ' stop, not the order they start.
            Dim newDiagnosticInfo As String = existingDiagnosticInfo & "MS Elapsed:  " & diagnosticInfo.Timer.ElapsedMilliseconds.ToString & "  " &
                diagnosticInfo.Description & vbCrLf & vbCrLf
            ms.HashTable("DiagnosticResults") = newDiagnosticInfo
        End Sub

        ''' <summary>
        ''' Determines if the system is in Diagnostic mode for the passed in model state.
        ''' </summary>
        ''' <param name="ms">Model State</param>
        ''' <returns>True if In Diagnostic mode (DiagnosticMode in hashtable)</returns>
        Public Shared Function IsDiagnosticMode(ByVal ms As ModelState) As Boolean
            If ms Is Nothing Then Return False
            ' Only the presence of the key matters. A "DiagnosticMode" entry holding False still
            ' turns diagnostics on.
            Return ConvHelper.TryBoolean(ms.HashTable.Contains("DiagnosticMode"))
        End Function

        ''' <summary>
        ''' Accepts a Model State and adds their diagnostic info to the msDestination model state
        ''' Usually done when the first ModelState has been merged into the msDestination model state.
        ''' </summary>
        ''' <param name="msDestination"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Shared WriteOnly Property AppendDiagnosticInfo(ByVal msDestination As ModelState) As ModelState
            Set(ByVal value As ModelState)
                ' A Nothing source yields empty results and exits at the next check.
                If msDestination Is Nothing Then Exit Property
                Dim existingDiagnosticInfo As String = Diagnostic.Manager.DiagnosticResults(value)
                If existingDiagnosticInfo = String.Empty Then Exit Property
                Dim destinationDiagnosticInfo As String = Diagnostic.Manager.DiagnosticResults(msDestination)
                ' The source text is appended after the destination's existing text. Calling this
                ' twice with the same source duplicates the entries.
                msDestination.HashTable("DiagnosticResults") = destinationDiagnosticInfo & existingDiagnosticInfo
            End Set
        End Property


        ''' <summary>
        ''' Returns diagnostic information from the passed in Model State
        ''' </summary>
        ''' <param name="ms">Model State</param>
        ''' <returns>Diagnostics string.</returns>
        Public Shared Function DiagnosticResults(ByVal ms As ModelState) As String
            If ms Is Nothing Then Return String.Empty
            Return StringManip.ObjectToString(ms.HashTable("DiagnosticResults"))
        End Function

    End Class

    ''' <summary>
    ''' For storing information about something like a query in relation to timing.
    ''' </summary>
    ''' <remarks>
    ''' Collecting two pieces of data in a class is much neater than having a collection
    ''' of arguments passed along. This class could easily be extended to control more of the
    ''' processing or adding functionality in the future.
    ''' </remarks>
    Public Class ProcessInfo

        ''' <summary>
        ''' The stopWatch used to time the process.
        ''' </summary>
        ''' <value>StopWatch object</value>
        ''' <returns>StopWatch object</returns>
        ''' <remarks>Started when processInfo is created</remarks>
        Public Property Timer As New Stopwatch

        ''' <summary>
        ''' Text description of the process being timed. (query, merge, etc.).
        ''' </summary>
        ''' <value>Query, merge, etc.</value>
        ''' <returns>Query, merge, etc.</returns>
        ''' <remarks>Identifies the process being timed.</remarks>
        Public Property Description As String

    End Class

End Namespace
