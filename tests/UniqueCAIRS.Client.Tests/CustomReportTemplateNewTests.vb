Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>Custom Report Templates: a new template as its record window gets it.</summary>
Public Class CustomReportTemplateNewTests

    <Fact>
    Public Sub ANewTemplateHasItsSystemWhenItsWindowLoadsIt()
        ' The template's record as 018's INSERT.BEGIN hands it over: the display's columns with their defaults
        ' (DisplayBuilder.GetDefaultValues), then the row that the record editor adds.
        Dim schema As New CustomReportTemplateMain
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add(CustomReportTemplateMain.TblName)
        For Each fld As Unique.Utilities.DBField In schema.DBFields
            t.Columns.Add(fld.PermName, fld.DataType)
        Next
        Dim builderType As Type = Type.GetType("Unique.CAIRS.DAO.DisplayBuilder, Unique.CAIRS.DAO", True)
        Dim builder As Object = Activator.CreateInstance(builderType, Nothing, Unique.CAIRS.Core.Business.CustomReport.Base.Action.Manager.TemplateActions.DisplayInsertUpdate.DisplayKey)
        builderType.GetMethod("GetDefaultValues", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(builder, New Object() {New Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData With {.SourceSchema = schema}, ds, t.TableName})

        Using frm As New CAIRS.FrmCustomReportTemplateMain(Nothing, 0, Nothing)
            Dim details = DirectCast(GetType(CAIRS.FrmGenericEditMain).GetMethod("EnsureDetailsForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing), CAIRS.FrmGenericEditDetails)
            GetType(CAIRS.FrmGenericEditDetails).GetProperty("ModelState", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(details, New Unique.Utilities.ModelState(Unique.CAIRS.Core.Business.CustomReport.Base.Action.Manager.TemplateActions.InsertBeginKey))
            DirectCast(GetType(CAIRS.FrmGenericEditDetails).GetProperty("amcDetails", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(details), CAIRS.AddModifyDisplayControl).Initialize(ds, 0, False)

            ' What the template's load reads first (its cells' drop-downs are made for its system), then the window's own default.
            Dim main As New Unique.CAIRS.Common.Helpers.Table.CustomReport.Main(t)
            Assert.True(main.SetCurrentRowToFirstRow())
            Assert.Equal(CustomReportTemplateMain.SystemID.Orders_And_Troubles, main.Values.SystemID)
            GetType(CAIRS.FrmCustomReportTemplateMain).GetMethod("ShowForm_SetOtherDefaultFieldValues", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)
            Assert.Equal(CShort(0), details.CurrentFieldValue(CustomReportTemplateMain.Fields.System_ID.ToString))
        End Using
    End Sub

End Class
