Imports System.Reflection
Imports Unique.DTO.Table.VendorMediaImportTemplate

''' <summary>
''' A template choice kept for the remaining files (FrmMultipleTemplateSelection's "apply to
''' remaining files") still gives each sheet of the next file its template.
''' </summary>
<Collection("WinForms")>
Public Class VendorMediaTemplateSelectionTests

    <Fact>
    Public Sub AKeptChoiceLeavesTheOtherSheetsTheirTemplates()
        Dim calls As New DTOBasic With {.TemplateName = "Calls", .SheetNumber = 1S}
        Dim rental As New DTOBasic With {.TemplateName = "Rental", .SheetNumber = 2S}
        Dim oldRental As New DTOBasic With {.TemplateName = "Old Rental", .SheetNumber = 2S}
        ' The earlier file's sheet 2 offered both rental templates; "Rental" was picked for the remaining files.
        GetType(CAIRS.FrmMultipleTemplateSelection).GetProperty("AutoSelection", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, New List(Of DTOBasic) From {rental})
        Try
            Dim chosen = CAIRS.FrmMultipleTemplateSelection.ShowSelectTemplate(New List(Of DTOBasic) From {calls, oldRental, rental}, Nothing)

            Assert.Equal({"Calls", "Rental"}, chosen.Select(Function(t) t.TemplateName).ToArray())
        Finally
            CAIRS.FrmMultipleTemplateSelection.SelectionsComplete()
        End Try
    End Sub

End Class
