''' <summary>
''' Checks that disposing a LogWriter after WriteFile leaves exactly the written text in the file,
''' with no added line break.
''' </summary>
Public Class LogWriterTests

    <Fact>
    Public Sub DisposeAfterWriteFileKeepsTheWrittenLog()
        Dim path As String = IO.Path.GetTempFileName()
        Try
            Using log As New LogWriter(path, False)
                log.Write("Conversion finished")
                log.WriteFile()
            End Using
            Assert.Equal("Conversion finished", IO.File.ReadAllText(path))
        Finally
            IO.File.Delete(path)
        End Try
    End Sub

End Class
