' Checks how a billing report splits into sections. SectionFactory refuses a separation option
' that has no section helper. A section's values are read with the shared values taking
' precedence. TwoSectionReport is a minimal IReportHelper: one common SectionDataValue and two
' section values, each built with the report so it can reach that report's CommonValues.
Imports Unique.CAIRS.Core.Business.Billing.Report
Imports Unique.CAIRS.Core.Business.Billing.Report.Builder
Imports ElementDataField = Unique.DTO.Table.BaseBillingReportConfigurationSection.ElementDataField

''' <summary>
''' How a billing report is separated into sections: the configured separation option picks the
''' section helper, and the values shared by all sections win over a section's own.
''' </summary>
Public Class BillReportSeparationTests

    <Fact>
    Public Sub SeparationOptionWithoutHelperIsRefused()
        Dim helper As New Unique.CAIRS.Common.Helpers.Table.Report.Config.Main()
        ' NewRow starts a row in Values and AddCurrentRow puts it in helper.Table. The table then
        ' goes into a DataSet, because LoadFromDataSet reads the configuration from there.
        helper.NewRow()
        helper.Values.ReportName = "By central account"
        helper.Values.ReportSeparationOption = Unique.CAIRS.Common.Schema.ReportConfigurationMain.ReportSeparationOption.By_Billing_Central_Account
        helper.AddCurrentRow()
        Dim ds As New DataSet
        ds.Tables.Add(helper.Table)

        Dim configuration = Config.Main.LoadFromDataSet(ds)

        ' By_Billing_Central_Account has no section helper, so GetSectionHelper throws an
        ' ApplicationException whose message starts with the text checked below.
        Dim ex = Assert.Throws(Of ApplicationException)(Function() SectionFactory.GetSectionHelper(Nothing, configuration, "$"))
        Assert.StartsWith("Report separation level not implemented", ex.Message)
    End Sub

    <Fact>
    Public Sub SharedValuesWinOverTheSectionsOwn()
        Dim report As New TwoSectionReport
        report.Common.SetValue(ElementDataField.Account_Number, "ACC-1")
        Dim section As ISectionDataValue = report.SectionValues(0)
        section.SetValue(ElementDataField.Account_Number, "ignored")
        section.SetValue(ElementDataField.Configured_Item_Name_Or_Number, "4100")

        ' The section's own Account_Number ("ignored") is shadowed by the common "ACC-1". A field
        ' with no common value, such as the item number, comes from the section itself.
        Assert.Equal("ACC-1", section.GetValue(ElementDataField.Account_Number))
        Assert.Equal("4100", section.GetValue(ElementDataField.Configured_Item_Name_Or_Number))
        ' Sections do not share their own values: the item number set on section 0 reads as
        ' String.Empty from section 1.
        Assert.Equal(String.Empty, report.SectionValues(1).GetValue(ElementDataField.Configured_Item_Name_Or_Number))
    End Sub

    ''' <summary>A report helper holding shared values and two sections, as a separation helper does.</summary>
    Private Class TwoSectionReport
        Implements IReportHelper

        Public ReadOnly Common As SectionDataValue
        Private ReadOnly m_sections As List(Of ISectionDataValue)

        Public Sub New()
            ' Common and both sections receive this report, through which GetValue finds the
            ' shared CommonValues.
            Common = New SectionDataValue(Me)
            m_sections = New List(Of ISectionDataValue) From {New SectionDataValue(Me), New SectionDataValue(Me)}
        End Sub

        Public ReadOnly Property CommonValues As ISectionDataValue Implements IReportHelper.CommonValues
            Get
                Return Common
            End Get
        End Property

        Public ReadOnly Property SectionValues As List(Of ISectionDataValue) Implements IReportHelper.SectionValues
            Get
                Return m_sections
            End Get
        End Property
    End Class

End Class
