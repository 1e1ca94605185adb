Imports Unique.CAIRS.Core.Business.CustomReport.Base.Data
Imports Unique.Utilities
Imports TemplateTable = Unique.CAIRS.Common.Helpers.Table.CustomReport

''' <summary>
''' A template always has a row 0 and a column 0: Raw adds the one its tables lack, and a row or
''' column marked deleted does not count.
''' </summary>
Public Class CustomReportTemplateHeaderTests

    Private m_rows As TemplateTable.Row
    Private m_columns As TemplateTable.Column

    ''' <summary>A template holding one row and one column, both kept as loaded.</summary>
    Private Function LoadedTemplate() As ModelState
        Dim main As New TemplateTable.Main()
        main.NewRow()
        main.Values.GUID = Guid.NewGuid
        main.AddCurrentRow()

        m_rows = New TemplateTable.Row()
        m_rows.NewRow()
        m_rows.Values.GUID = Guid.NewGuid
        m_rows.Values.CustomReportTemplateGUID = main.Values.GUID
        m_rows.Values.RowIndex = 0
        m_rows.AddCurrentRow()

        m_columns = New TemplateTable.Column()
        m_columns.NewRow()
        m_columns.Values.GUID = Guid.NewGuid
        m_columns.Values.CustomReportTemplateGUID = main.Values.GUID
        m_columns.Values.ColumnIndex = 0
        m_columns.AddCurrentRow()

        Dim ds As New DataSet
        ds.Tables.Add(main.Table)
        ds.Tables.Add(m_rows.Table)
        ds.Tables.Add(m_columns.Table)
        ds.AcceptChanges()
        Dim model As New ModelState("CustomReportTemplate.SELECT")
        model.HashTable("DataSet") = ds
        Return model
    End Function

    <Fact>
    Public Sub RowZeroIsAddedWhenEveryRowIsMarkedDeleted()
        Dim model = LoadedTemplate()
        m_rows.Table.Rows(0).Delete()

        Dim raw As New Raw(model)

        Assert.True(raw.GetRowLookupManager()(0S))
    End Sub

    <Fact>
    Public Sub ColumnZeroIsAddedWhenEveryColumnIsMarkedDeleted()
        Dim model = LoadedTemplate()
        m_columns.Table.Rows(0).Delete()

        Dim raw As New Raw(model)

        Assert.True(raw.GetColumnLookupManager()(0S))
    End Sub

End Class
