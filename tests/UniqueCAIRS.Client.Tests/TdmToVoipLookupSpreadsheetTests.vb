Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' A conversion association set's lookup spreadsheet (FrmTdmToVoipLookupItemsDetails): after a column was mapped, a
''' second spreadsheet is taken in again with the set's items and mapping tables.
''' </summary>
<Collection("WinForms")>
Public Class TdmToVoipLookupSpreadsheetTests

    Private Shared Function Invoke(ByVal form As CAIRS.FrmTdmToVoipLookupItemsDetails, ByVal name As String) As Object
        Return GetType(CAIRS.FrmTdmToVoipLookupItemsDetails).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
    End Function

    <Fact>
    Public Sub ASecondSpreadsheetAfterAMappedColumnKeepsTheItemsAndMappingTables()
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            Using form As New CAIRS.FrmTdmToVoipLookupItemsDetails("TdmToVoipLookupItems.LIST.GetLookupItemsByGuid", Nothing, "", False)
                Dim t As Type = GetType(CAIRS.FrmTdmToVoipLookupItemsDetails)
                ' The set's lookup items as TdmToVoipLookupItems.LIST.GetLookupItemsByGuid answers LoadDetails: none yet.
                Dim ds As New DataSet
                Dim items As DataTable = ds.Tables.Add(TDMToVoipLookupItems.TblName)
                For Each fld As Unique.Utilities.DBField In New TDMToVoipLookupItems().DBFields
                    items.Columns.Add(fld.PermName)
                Next
                Dim ms As New Unique.Utilities.ModelState("TdmToVoipLookupItems.LIST.GetLookupItemsByGuid")
                ms.HashTable("DataSet") = ds
                t.GetField("m_MsSpreadSheetData", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, ms)
                Invoke(form, "SetInitialMappingAndSpreadSheetValues")

                ' A first spreadsheet with an "Ext" column, mapped to DN in the mapping grid (its row update).
                Dim sheet As New DataTable
                sheet.Columns.Add("Ext")
                sheet.Rows.Add("4711")
                t.GetField("m_SpreadsheetTable", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(form, sheet)
                Dim mapping As DataRow = ds.Tables("MappingTable").NewRow()
                mapping(TDMToVoipLookupItems.Fields.DN.ToString) = "Ext"
                ds.Tables("MappingTable").Rows.Add(mapping)
                Invoke(form, "UpdateSpreadsheetView")
                Assert.Equal("4711", ds.Tables("LookupTableItems").Rows(0)(TDMToVoipLookupItems.Fields.DN.ToString))

                ' Add Spreadsheet: the old headers and rows are cleared before the new file is read.
                Invoke(form, "ResetMappingsAndSpreadsheet")

                Assert.True(ds.Tables.Contains("LookupTableItems"))
                Assert.True(ds.Tables.Contains("MappingTable"))
                Assert.DoesNotContain(TDMToVoipLookupItems.Fields.GUID.ToString, ds.Tables("MappingTable").Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            End Using
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
        End Try
    End Sub

End Class
