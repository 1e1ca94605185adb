' Converts import-file data rows into DTOs so the same list-based code can handle one file or a
' whole table, and drops files whose status is 0. RollbackFile uses TransferFileDataRowToDTOList
' for a single row, and TransferFilesTableToDTOList followed by FilterRemoveFilesNotStarted for a
' table.
Namespace VendorMediaUICode
Public Class ImportFileTransferManager
    ''' <summary>
    ''' Keeps the table's row order, and an empty table gives an empty list.
    ''' </summary>
    Public Function TransferFilesTableToDTOList(dtFiles As DataTable) As List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
        Dim lstFiles As New List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
        For Each drFile As DataRow In dtFiles.Rows
            Dim newFile As DTO.Table.VendorInvoiceImportFile.DTOBasic = TransferFileDataRowToDTO(drFile)
            lstFiles.Add(newFile)
        Next
        Return lstFiles
    End Function

    ''' <summary>
    ''' Every column named here must exist in the row, or DataRow.Item throws ArgumentException.
    ''' Text columns go through Convert.ToString, which turns DBNull into an empty string, while
    ''' GUIDs and numbers go through the helper conversions.
    ''' </summary>
    Public Function TransferFileDataRowToDTO(drFile As DataRow) As DTO.Table.VendorInvoiceImportFile.DTOBasic
        Dim newFile As New DTO.Table.VendorInvoiceImportFile.DTOBasic
        newFile.GUID = Utilities.GuidHelper.ObjectToGuid(drFile.Item("GUID"))
        newFile.FileName = Convert.ToString(drFile.Item("File_Name"))
        newFile.ImportDate = Utilities.ConvHelper.TryDate(drFile("Import_Date"))
        newFile.ImportFailCount = Utilities.ConvHelper.TryInteger(drFile("Import_Fail_Count"))
        newFile.LocalFilePath = Convert.ToString(drFile.Item("Local_File_Path"))
        newFile.RecordImportCount = Utilities.ConvHelper.TryInteger(drFile("Record_Import_Count"))
        newFile.RecordUploadCount = Utilities.ConvHelper.TryInteger(drFile("Record_Upload_Count"))
        newFile.Status = Utilities.ConvHelper.TryByte(drFile("Status"))
        newFile.EstimatedTotalCost = Utilities.ConvHelper.TryDecimal(drFile("Estimated_Total_Cost"))
        newFile.EstimatedForeignCurrencyTotalCost = Utilities.ConvHelper.TryDecimal(drFile("Estimated_Foreign_Currency_Total_Cost"))
        newFile.VendorInvoiceGUID = Utilities.GuidHelper.ObjectToGuid(drFile.Item("VendorInvoiceGUID"))
        newFile.VendorMediaImportTemplateGUID = Utilities.GuidHelper.ObjectToGuid(drFile.Item("VendorMediaImportTemplateGUID"))
        ' Unlike the text columns, a DBNull here makes Convert.ToBoolean throw, so this column
        ' must hold a value.
        newFile.UploadedImportFile = Convert.ToBoolean(drFile.Item("Uploaded_Import_File"))
        newFile.MutualImportPath = Convert.ToString(drFile.Item("Mutual_Import_Path"))
        Return newFile
    End Function

    ''' <summary>
    ''' Wraps one row in a list so RollbackFile can send it down the same path as a whole table.
    ''' </summary>
    Public Function TransferFileDataRowToDTOList(drFile As DataRow) As List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
        Dim lstFiles As New List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
        Dim singleFileDTO = TransferFileDataRowToDTO(drFile)
        lstFiles.Add(singleFileDTO)
        Return lstFiles
    End Function

    ''' <summary>
    ''' Returns a new list in input order and leaves the given list unchanged. For files with
    ''' statuses 0, 2, 0, only the middle file is kept.
    ''' </summary>
    Public Function FilterRemoveFilesNotStarted(lstFiles As List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)) As List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
        ' Non started status - 0
        Dim lstFilteredFiles As New List(Of DTO.Table.VendorInvoiceImportFile.DTOBasic)
        For Each file As DTO.Table.VendorInvoiceImportFile.DTOBasic In lstFiles
            If file.Status = 0 Then
                Continue For
            Else
                lstFilteredFiles.Add(file)
            End If
        Next
        Return lstFilteredFiles
    End Function
End Class
End Namespace
