' Checks that ValidateTemplateSettings requires a delimiter only for delimited files. With an
' empty delimiter, an XLSX template passes, while a Delimited_File template throws
' UniqueException. The same manager is reused, so only the media type differs between the two
' calls.
Imports Unique.CAIRS.Common.Helpers.DAOCore.VendorMediaImport.Template
Imports Unique.DTO.Table.VendorMediaImportTemplate

Public Class VMITemplateValidationTests

    <Fact>
    Public Sub OnlyDelimitedTemplatesNeedADelimiter()
        Dim manager As VMITemplateManager = VMITemplateManager.Load(Nothing)
        manager.Delimiter = String.Empty
        manager.Template = New DTOBasic With {.TemplateName = "Sheet", .MediaType = CByte(MediaType.XLSX)}
        manager.ValidateTemplateSettings()
        manager.Template = New DTOBasic With {.TemplateName = "Text", .MediaType = CByte(MediaType.Delimited_File)}
        Assert.Throws(Of Unique.Utilities.UniqueException)(Sub() manager.ValidateTemplateSettings())
    End Sub

End Class
