Imports Unique.CAIRS.Common.Helpers.Table.Report.Config

Namespace Billing.Report.Config

    ''' <summary>
    ''' One billing report configuration, ready for CustomReportGenerator: the main record, its
    ''' header rows and body elements (each in Position order) and the sub-reports it combines (in
    ''' Sort_Order order). A configuration that lists sub-reports is built from them alone.
    ''' </summary>
    Public Class Main

        Private m_mainConfig As Common.Helpers.Table.Report.Config.Main.FieldValueClass
        Private m_headerRowList As List(Of BillingReportHeaderRow.HeaderFieldValueClass)
        Private m_bodySectionList As List(Of BillingReportBody.BodyFieldValueClass)
        Private m_subReportList As List(Of CombinedItem.FieldValueClass)

        ''' <summary>
        ''' The main helper must have a current row (the configuration record). Deleted header,
        ''' body and sub-report rows are left out.
        ''' </summary>
        Public Sub New(ByVal p_main As Common.Helpers.Table.Report.Config.Main, ByVal p_header As BillingReportHeaderRow, ByVal p_body As BillingReportBody, ByVal p_combined As CombinedItem)
            m_mainConfig = p_main.Values
            m_headerRowList = p_header.GetAllRowValues().OrderBy(Function(x) x.Position).ToList()
            m_bodySectionList = p_body.GetAllRowValues().OrderBy(Function(x) x.Position).ToList()
            m_subReportList = p_combined.GetAllRowValues().OrderBy(Function(x) x.SortOrder).ToList()
        End Sub

        ''' <summary>
        ''' Builds the configuration from a DataSet holding its tables, as the setup form edits them
        ''' (the first main row is the configuration). A DataSet without the combined table gives
        ''' no sub-reports. Nothing is read from the database.
        ''' </summary>
        Public Shared Function LoadFromDataSet(ByVal ds As DataSet) As Main
            Dim myMain As New Common.Helpers.Table.Report.Config.Main(ds)
            myMain.SetCurrentRowToFirstRow(True)
            Return New Main(myMain, New BillingReportHeaderRow(ds), New BillingReportBody(ds), New CombinedItem(ds))
        End Function

        ''' <summary>
        ''' The configuration record: report name, system category, separation option, portal flag.
        ''' </summary>
        Public ReadOnly Property MainConfig As Common.Helpers.Table.Report.Config.Main.FieldValueClass
            Get
                Return m_mainConfig
            End Get
        End Property

        Public ReadOnly Property HeaderRowList As List(Of BillingReportHeaderRow.HeaderFieldValueClass)
            Get
                Return m_headerRowList
            End Get
        End Property

        Public ReadOnly Property BodySectionList As List(Of BillingReportBody.BodyFieldValueClass)
            Get
                Return m_bodySectionList
            End Get
        End Property

        Public ReadOnly Property SubReportList As List(Of CombinedItem.FieldValueClass)
            Get
                Return m_subReportList
            End Get
        End Property

        ''' <summary>
        ''' True when the report is built from unsaved settings against no bill (a preview); set by
        ''' the caller after loading. The generator publishes a preview in memory as XPS.
        ''' </summary>
        Public Property IsPreview As Boolean

    End Class

End Namespace
