' Builds dropdown tables that list the system fields an imported column can be mapped to in a
' billing funded program import template. Every table starts from BuildDefaultDropdownTable, which
' holds one blank entry, and BuildDropdownByImportType then appends the fields that fit the import
' type through AddMatchingFieldToDropdown. AddDefaultDropdownToDataset attaches the blank-only
' table to a DataSet and flags the mapping column as a preloaded dropdown.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table.BillingFundedProgramImportTemplateMain.ImportType
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities


Namespace Helpers.Utility.Billing.FundedProgram
Public Class ColumnMappingSystemFieldDropdown
    ''' <summary>
    ''' A single shared schema instance used only to append rows; the tables it writes to are built
    ''' and named in BuildDefaultDropdownTable.
    ''' </summary>
    Private Property SchDrop() As New DropdownTableStandard

    ''' <summary>
    ''' Name of the mapping column, which also keys the dropdown table name and so ties the column
    ''' and the table together.
    ''' </summary>
    Public ReadOnly FnSystemFieldName As String = BillingFundedProgramImportTemplateColumnMapping.Fields.Related_System_Field_Name.ToString()

    Public Sub AddDefaultDropdownToDataset(ByVal ds As DataSet)
        Dim dt As DataTable = BuildDefaultDropdownTable()

        ds.Tables.Add(dt)

        ' The mapping table must already be the first table in ds, since the dropdown table is
        ' appended after it.
        Dim col As DataColumn = ds.Tables(0).Columns(FnSystemFieldName)
        Properties.ColumnIsDropdown(col) = True
        Properties.ColumnDropdownIsPreloaded(col) = True
    End Sub

    Public Function BuildDefaultDropdownTable() As DataTable
        ' The table name is derived from the system field column name, and the blank value and
        ' text row lets a mapping be left unset.
        Dim schDropDefault As New DropdownTableStandard(Properties.DropDownTableName(FnSystemFieldName), GetType(String))
        Dim dtDrop As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(schDropDefault, True)
        schDropDefault.AddToTable(dtDrop, String.Empty, String.Empty)
        Return dtDrop
    End Function

    Public Function BuildDropdownByImportType(ByVal importType As Schema.BillingFundedProgramImportTemplateMain.ImportType) As DataTable
        Dim dtDrop As DataTable = BuildDefaultDropdownTable()

        ' Import types with no case here get a list holding only the blank entry.
        Select Case importType
            Case Status_of_Funds
                AddStatusOfFundsFieldsToDropdown(dtDrop)
            Case Funded_Program_Account_Details
                AddAssocFieldsToDropdown(dtDrop)
        End Select

        Return dtDrop
    End Function

    ''' <summary>
    ''' Both import type lists share the account number, funded program, fund, funds center and
    ''' functional area fields; only this list adds the allotment fields and Distribution_FA.
    ''' </summary>
    Private Sub AddStatusOfFundsFieldsToDropdown(ByVal dtDrop As DataTable)
        Dim schAcct As New BillingAccount
        AddMatchingFieldToDropdown(dtDrop, schAcct.Fn(BillingAccount.Fields.Account_Number))

        Dim schFP As New BillingFundedProgram
        AddMatchingFieldToDropdown(dtDrop, schFP.Fn(BillingFundedProgram.Fields.Funded_Program))

        Dim schFPAA As New BillingFundedProgramAccountAssoc
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Available_Allotment))
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Allotment))
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Fund))
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Funds_Center))
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Functional_Area))
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Distribution_FA))
    End Sub

    Private Sub AddAssocFieldsToDropdown(ByVal dtDrop As DataTable)
        Dim schAcct As New BillingAccount
        AddMatchingFieldToDropdown(dtDrop, schAcct.Fn(BillingAccount.Fields.Account_Number))

        Dim schFPAA As New BillingFundedProgramAccountAssoc

        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information))
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Functional_Area))
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Fund))
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Fund_Status_Information))
        AddMatchingFieldToDropdown(dtDrop, schFPAA.Fn(BillingFundedProgramAccountAssoc.Fields.Funds_Center))

        Dim schCCAA As New CustomerCodeAccountAssoc
        AddMatchingFieldToDropdown(dtDrop, schCCAA.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date))
        AddMatchingFieldToDropdown(dtDrop, schCCAA.Fn(CustomerCodeAccountAssoc.Fields.Customer_Account_Status))

        Dim schFP As New BillingFundedProgram
        AddMatchingFieldToDropdown(dtDrop, schFP.Fn(BillingFundedProgram.Fields.Funded_Program))
        AddMatchingFieldToDropdown(dtDrop, schFP.Fn(BillingFundedProgram.Fields.Mission_Funded))

        Dim schCC As New BillingCustomerCode
        AddMatchingFieldToDropdown(dtDrop, schCC.Fn(BillingCustomerCode.Fields.Customer_Code))

        Dim schFY As New BillingFiscalYear
        AddMatchingFieldToDropdown(dtDrop, schFY.Fn(BillingFiscalYear.Fields.Fiscal_Year_Name))
    End Sub

    Private Sub AddMatchingFieldToDropdown(ByVal dtDrop As DataTable, ByVal fieldName As String)
        ' The raw field name is stored as the value, and the same name with underscores removed by
        ' StringManip is the displayed text.
        SchDrop.AddToTable(dtDrop, fieldName, StringManip.RemoveUnderscoresFromText(fieldName))
    End Sub
End Class
End Namespace
