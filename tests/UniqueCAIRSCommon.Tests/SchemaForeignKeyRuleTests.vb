' Tests the delete and update rules of schema foreign keys on plain DataSets. Tables builds each
' given schema's table with its columns, then adds every table constraint, and only then the
' foreign keys of the schemas in withKeys. That order matters because the foreign keys refer to
' columns of other tables, which must already be in the DataSet. The tests check cascading deletes
' from report templates to bands to fields, and from work-order custom fields to dropdown values.
' They also check that a late payment action's commander notice must refer to an existing notice.
Imports Unique.CAIRS.Common.Schema

Public Class SchemaForeignKeyRuleTests

    ''' <summary>The tables with their columns and table constraints, then the given tables' foreign keys.</summary>
    Private Shared Function Tables(ByVal schemas As IClsDatabaseSchema(), ByVal withKeys As IClsDatabaseSchema()) As DataSet
        Dim ds As New DataSet
        For Each schema As IClsDatabaseSchema In schemas
            Dim def As Unique.Utilities.IClsDataDefinition = DirectCast(schema, Unique.Utilities.IClsDataDefinition)
            Dim tbl As DataTable = ds.Tables.Add(def.TableOrViewName)
            For Each fld As Unique.Utilities.DBField In def.DataFields
                tbl.Columns.Add(fld.PermName, fld.DataType)
            Next
        Next
        For Each schema As IClsDatabaseSchema In schemas
            schema.CreateTableConstraints(ds)
        Next
        For Each schema As IClsDatabaseSchema In withKeys
            schema.CreateForeignKeyConstraints(ds)
        Next
        Return ds
    End Function

    <Fact>
    Public Sub DeletingAReportTemplateTakesItsBandsAndTheirFields()
        Dim band As New ReportTemplateBand, field As New ReportTemplateBandField
        ' Only band and field get foreign keys; the template is only their parent.
        Dim ds As DataSet = Tables({New ReportTemplate, band, field}, {band, field})
        Dim template As DataRow = ds.Tables("ReportTemplate").Rows.Add(Guid.NewGuid)
        Dim bandRow As DataRow = ds.Tables(band.TableName).NewRow
        bandRow("GUID") = Guid.NewGuid
        bandRow("ReportTemplateGUID") = template("GUID")
        ds.Tables(band.TableName).Rows.Add(bandRow)
        Dim fieldRow As DataRow = ds.Tables(field.TableName).NewRow
        fieldRow("GUID") = Guid.NewGuid
        fieldRow("ReportTemplateBandGUID") = bandRow("GUID")
        ds.Tables(field.TableName).Rows.Add(fieldRow)

        ' The delete cascades two levels: band rows go with the template, and field rows go with
        ' their band.
        template.Delete()

        Assert.Equal(0, ds.Tables(field.TableName).Rows.Count)
    End Sub

    <Fact>
    Public Sub TheCommandingOfficerNoticeMustNameAnExistingNotice()
        Dim actions As New LatePaymentActions
        Dim ds As DataSet = Tables({New LatePaymentNoticeMain, New WorkFlowMain, New Site, actions}, {actions})
        Dim notice As DataRow = ds.Tables("LatePaymentNoticeMain").Rows.Add(Guid.NewGuid)
        Dim action As DataRow = ds.Tables(actions.TableName).NewRow
        action("GUID") = Guid.NewGuid
        action("CommanderNoticeGUID") = notice("GUID")
        ds.Tables(actions.TableName).Rows.Add(action)

        ' Deleting the referenced notice and pointing the action at a GUID with no notice both
        ' throw InvalidConstraintException instead of cascading.
        Assert.Throws(Of InvalidConstraintException)(Sub() notice.Delete())
        Assert.Throws(Of InvalidConstraintException)(Sub() action("CommanderNoticeGUID") = Guid.NewGuid)
    End Sub

    <Fact>
    Public Sub DeletingAWorkOrderCustomFieldTakesItsDropdownValues()
        Dim values As New Schema.WorkFlowCustomDropDownValues
        Dim ds As DataSet = Tables({New Schema.WorkFlowCustomField, values}, {values})
        Dim field As DataRow = ds.Tables("WorkFlowCustomField").Rows.Add(Guid.NewGuid)
        Dim value As DataRow = ds.Tables(values.TableName).NewRow
        value("GUID") = Guid.NewGuid
        value("CustomField_GUID") = field("GUID")
        ds.Tables(values.TableName).Rows.Add(value)

        ' Removing the field deletes its dropdown value rows.
        field.Delete()

        Assert.Equal(0, ds.Tables(values.TableName).Rows.Count)
    End Sub

End Class
