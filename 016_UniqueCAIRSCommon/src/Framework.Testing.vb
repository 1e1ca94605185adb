Imports System.Net
Imports System.Reflection
Imports System.Text

' The query test runner: every class of a loaded assembly that implements IQueryMethodTest hands
' over its QueryMethods (SchemaTests gives one per CAIRS view); TestingFramework.Run calls each
' one's CallBackFunction, raises QueryTestProgressChanged after each test and leaves the results
' as an HTML page in HtmlReport (018 TestingFramework returns it for "TestingFramework.SELECT",
' 001 shows it and polls the progress through "TestingFramework.SELECT.CheckProgress").
Namespace Global.Unique.Framework.Testing

    ''' <summary>
    ''' A source of query tests. The class needs a constructor without parameters, because Run
    ''' creates it by reflection.
    ''' </summary>
    Public Interface IQueryMethodTest
        Function GetQueryMethods() As IEnumerable(Of QueryMethod)
    End Interface

    ''' <summary>
    ''' One test. CallBackFunction returns True when the test passed and False when it passed with
    ''' warnings (it then puts them in result.ErrorMessage); an exception it throws fails the test.
    ''' </summary>
    Public Class QueryMethod
        Public Property TestName As String
        Public Property CallBackFunction As Func(Of TestingFramework, QueryMethodTestResult, Boolean)
    End Class

    Public Class QueryMethodTestResult
        Public Enum TestOutcome
            Passed
            Warning
            Failed
        End Enum

        Public Property TestName As String
        Public Property Outcome As TestOutcome
        Public Property ErrorMessage As String
        Public Property Duration As TimeSpan
    End Class

    ''' <summary>
    ''' The state of a running Run: how many tests are done out of how many, and the results so
    ''' far as HTML.
    ''' </summary>
    <Serializable()>
    Public Class QueryTestEventArgs
        Inherits EventArgs

        Public Property TestsDone As Integer
        Public Property TestsTotal As Integer
        Public Property HtmlProgressReport As String
    End Class

    Public Class TestingFramework

        ''' <summary>
        ''' The database the tests run against. Left empty, a test uses the data layer's default
        ''' connection string.
        ''' </summary>
        Public Property ConnectionString As String

        Public Event QueryTestProgressChanged As EventHandler(Of QueryTestEventArgs)

        Private ReadOnly m_results As New List(Of QueryMethodTestResult)

        Public ReadOnly Property Results As IList(Of QueryMethodTestResult)
            Get
                Return m_results.AsReadOnly()
            End Get
        End Property

        ''' <summary>
        ''' The results of the last Run as an HTML page; Nothing before Run.
        ''' </summary>
        Public Property HtmlReport As String

        Public Sub Run()
            m_results.Clear()
            Dim methods As New List(Of QueryMethod)
            For Each source As IQueryMethodTest In FindQueryMethodTests()
                methods.AddRange(source.GetQueryMethods())
            Next

            For Each method As QueryMethod In methods
                m_results.Add(RunOne(method))
                RaiseEvent QueryTestProgressChanged(Me, New QueryTestEventArgs With {.TestsDone = m_results.Count,
                                                                                      .TestsTotal = methods.Count,
                                                                                      .HtmlProgressReport = BuildHtml(m_results, methods.Count)})
            Next

            HtmlReport = BuildHtml(m_results, methods.Count)
        End Sub

        Private Function RunOne(ByVal method As QueryMethod) As QueryMethodTestResult
            Dim result As New QueryMethodTestResult With {.TestName = method.TestName}
            Dim watch As Stopwatch = Stopwatch.StartNew()
            Try
                If method.CallBackFunction(Me, result) Then
                    result.Outcome = QueryMethodTestResult.TestOutcome.Passed
                Else
                    result.Outcome = QueryMethodTestResult.TestOutcome.Warning
                End If
            Catch ex As Exception
                result.Outcome = QueryMethodTestResult.TestOutcome.Failed
                result.ErrorMessage = ex.Message
            End Try
            result.Duration = watch.Elapsed
            Return result
        End Function

        ''' <summary>
        ''' One instance of every non-abstract class of the loaded assemblies that implements
        ''' IQueryMethodTest and has a constructor without parameters.
        ''' </summary>
        Private Shared Function FindQueryMethodTests() As List(Of IQueryMethodTest)
            Dim sources As New List(Of IQueryMethodTest)
            For Each asm As Assembly In AppDomain.CurrentDomain.GetAssemblies()
                Dim types As Type()
                Try
                    types = asm.GetTypes()
                Catch ex As ReflectionTypeLoadException
                    types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
                End Try
                For Each t As Type In types
                    If GetType(IQueryMethodTest).IsAssignableFrom(t) AndAlso t.IsClass AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                        sources.Add(CType(Activator.CreateInstance(t), IQueryMethodTest))
                    End If
                Next
            Next
            Return sources
        End Function

        Private Shared Function BuildHtml(ByVal results As List(Of QueryMethodTestResult), ByVal total As Integer) As String
            Dim failed As Integer = results.Where(Function(r) r.Outcome = QueryMethodTestResult.TestOutcome.Failed).Count()
            Dim warnings As Integer = results.Where(Function(r) r.Outcome = QueryMethodTestResult.TestOutcome.Warning).Count()
            Dim sb As New StringBuilder
            sb.Append("<html><body>")
            sb.AppendFormat("<h3>{0} of {1} tests run: {2} passed, {3} with warnings, {4} failed</h3>", results.Count, total, results.Count - failed - warnings, warnings, failed)
            sb.Append("<table border=""1"" cellspacing=""0"" cellpadding=""3""><tr><th>Test</th><th>Result</th><th>Time (ms)</th><th>Message</th></tr>")
            ' Failures first, then warnings, so the problems are at the top of the page.
            For Each r As QueryMethodTestResult In results.OrderByDescending(Function(x) x.Outcome)
                sb.AppendFormat("<tr><td>{0}</td><td>{1}</td><td>{2}</td><td>{3}</td></tr>",
                                WebUtility.HtmlEncode(r.TestName),
                                r.Outcome.ToString(),
                                CLng(r.Duration.TotalMilliseconds),
                                WebUtility.HtmlEncode(If(r.ErrorMessage, String.Empty)).Replace(vbCrLf, "<br/>"))
            Next
            sb.Append("</table></body></html>")
            Return sb.ToString()
        End Function

    End Class

End Namespace
