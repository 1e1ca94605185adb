' Feeds the import log one main row with no activity date while the thread reads dates day first.
' It then reads the stored date back by the row's GUID and checks that it is a real date close to
' the current time.
Imports System.Globalization
Imports System.Threading
Imports Unique.Utilities

''' <summary>
''' The log of an external data import (ImportLog.ImportLogAction): the import's main row, stamped
''' with the time of the import, and a row for each record it touched.
''' </summary>
Public Class ImportLogActionTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        db.CreateTables("ImportLogMain", "ImportLogDetail")
    End Sub

    <Fact>
    Public Sub TheImportIsLoggedAtItsTimeOnAServerWithADayFirstLocale()
        Dim main As New DataTable("ImportLogMain")
        For Each name As String In {"GUID", "DeleteAction", "ActivityDate", "Description"}
            ' The columns take the default String type, so the Guid and the null date travel in an
            ' untyped table.
            main.Columns.Add(name)
        Next
        Dim importId As Guid = Guid.NewGuid
        ' ActivityDate is DBNull here, so any date stored afterwards must come from the log action
        ' itself.
        main.Rows.Add(importId, "SubscriberMain.DELETE", DBNull.Value, "Subscribers")
        Dim ms As New ModelState("ImportLog.INSERT")
        ms.HashTable("ImportExternalData.Log.RecordGUID") = Guid.NewGuid
        ms.HashTable("ImportExternalData.Log.ImportLogMainTable") = main
        ' The caller's culture is saved and restored in Finally, so the day-first setting does not
        ' carry into later tests even when the log call throws.
        Dim culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-GB")
        Try
            Call New ImportLog().ImportLogAction(ms)
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try

        Dim logged As Object = DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT ActivityDate FROM ImportLogMain WHERE GUID = '" & importId.ToString & "'")
        Assert.IsType(Of Date)(logged)
        Assert.InRange(CDate(logged), Date.Now.AddMinutes(-5), Date.Now.AddMinutes(5))
    End Sub

End Class
