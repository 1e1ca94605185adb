Imports Infragistics.Documents.Report.Projection
Imports Infragistics.Win.Printing

''' <summary>
''' Class To Allow Automated Printing To Ultra Report Objects
''' </summary>
''' <remarks></remarks>
Public Class UniquePrintManager
    Private WithEvents ultraPrint As UltraPrintDocument

    Private m_ultraReport As Infragistics.Documents.Report.Report
    Private m_thisPage As Integer
    Private m_pages As IProjectionPageCollection

    ''' <summary>
    ''' The report should be complete, since Print generates its pages from it.
    ''' </summary>
    Public Sub New(ByVal completedReport As Infragistics.Documents.Report.Report)
        m_ultraReport = completedReport
    End Sub

    Private Sub InitializeSettings()
        m_thisPage = 0
        m_pages = m_ultraReport.Generate()
    End Sub

    ''' <summary>
    ''' Prints The Report Object Stored In This Class
    ''' </summary>
    ''' <param name="settings">PrinterSettings Class On Which To Print The Report</param>
    ''' <remarks></remarks>
    Public Sub Print(Optional ByVal settings As System.Drawing.Printing.PrinterSettings = Nothing)
        ' Pages are regenerated on every Print call. If there are no pages, nothing is created
        ' or printed.
        InitializeSettings()
        If m_pages.Count = 0 Then Exit Sub
        ultraPrint = New UltraPrintDocument()
        If settings IsNot Nothing Then DirectCast(ultraPrint, System.Drawing.Printing.PrintDocument).PrinterSettings = settings
        ' Only the printer name from the settings reaches the report's Print call.
        m_ultraReport.Print(DirectCast(ultraPrint, System.Drawing.Printing.PrintDocument).PrinterSettings.PrinterName)
    End Sub

End Class
