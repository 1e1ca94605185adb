''' <summary>
''' The progress lines a long-running action adds as it works (ModelState.ActionLog): a name and
''' a value each, in the order they were added, with the time each was added.
''' </summary>
<Serializable()> Public Class ActionLog

    <Serializable()> Public Class LogLine
        Public Property Name As String
        Public Property Value As String
        Public Property Logged As DateTime
    End Class

    Private ReadOnly m_lines As New List(Of LogLine)

    Public ReadOnly Property Lines As List(Of LogLine)
        Get
            Return m_lines
        End Get
    End Property

    Public Sub AddExecutionLogLine(ByVal name As String, ByVal value As String)
        m_lines.Add(New LogLine With {.Name = name, .Value = value, .Logged = DateTime.Now})
    End Sub

End Class
