' Checks the import file upload, existence check and delete keys against a temp bill distribution
' folder. The constructor signs out, creates the tables and the folder, points the system setting
' at the folder and inserts invoice INV-7. ServerFile's year and month folders match the invoice
' date inserted here. NewFile adds the file row, and Chunk sends one piece and asserts that it
' raised no exception. ServerFile gives the path the asserts read, and Dispose signs out again and
' deletes the folder.
Imports System.IO
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' An invoice's import file sent to the server in chunks (CoreClientUploadManager), the check for a
''' file already on the server and the files' rows deleted, in the bill distribution folder of the system setting.
''' </summary>
Public Class VendorInvoiceUploadTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase
    Private ReadOnly m_folder As String = Path.Combine(Path.GetTempPath(), "VendorInvoiceUpload" & Guid.NewGuid.ToString("N"))
    Private ReadOnly m_invoice As Guid = Guid.NewGuid

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' Logging out here and in Dispose keeps a signed-in privilege from carrying over between
        ' tests.
        Unique.CAIRS.Common.Privileges.LogOut()
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "VendorInvoice", "VendorInvoiceImportFile", "VendorInvoiceImportFile_CESTemp", "Vendor_Media_Import_Templates")
        Directory.CreateDirectory(m_folder)
        ' The setting is deleted first, so exactly one row holds this instance's folder.
        Run($"DELETE FROM SystemSettings WHERE Setting_Name = 'Bill Distribution Folder Path from LORVEBEX' ; INSERT INTO SystemSettings (GUID, Setting_Name, Setting_Value) VALUES (NEWID(), 'Bill Distribution Folder Path from LORVEBEX', '{m_folder}')")
        Run($"INSERT INTO VendorInvoice (GUID, Invoice_Number, Invoice_Date) VALUES ('{m_invoice}', 'INV-7', '2024-03-15')")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Unique.CAIRS.Common.Privileges.LogOut()
        ' The recursive delete removes the uploaded files and the Import subfolders as well.
        Directory.Delete(m_folder, True)
    End Sub

    Private Sub Run(sql As String)
        DaoTestDatabase.Execute(m_db.ConnectionString, sql)
    End Sub

    ''' <summary>A file row of the invoice, with the template or none (the add's "Add Unmatched files").</summary>
    Private Function NewFile(template As Guid?) As Guid
        Dim file As Guid = Guid.NewGuid
        ' Status is 0. The If writes either the quoted template GUID or the SQL literal NULL.
        Run($"INSERT INTO VendorInvoiceImportFile (GUID, VendorInvoiceGUID, File_Name, VendorMediaImportTemplateGUID, Status) VALUES ('{file}', '{m_invoice}', 'calls.txt', {If(template.HasValue, "'" & template.ToString & "'", "NULL")}, 0)")
        Return file
    End Function

    ''' <summary>Where a file of the invoice (or of another invoice number) lies once uploaded.</summary>
    Private Function ServerFile(Optional invoiceNumber As String = "INV-7") As String
        ' The path is folder, then Import, year, month, invoice number and calls.txt. The delete
        ' test passes INV-8 to get a second folder.
        Return Path.Combine(m_folder, "Import", "2024", "03", invoiceNumber, "calls.txt")
    End Function

    ''' <summary>One chunk as DownloadUpload_GetFileChunk sends it: the 0-based offset, the end byte and the bytes.</summary>
    Private Shared Function Chunk(file As Guid, offset As Integer, fileSize As Integer, text As String) As ModelState
        Dim ms As New ModelState("VendorInvoiceImportFile.INSERT.TransferFile")
        ms.HashTable("RelatedRecordGUID") = file
        ms.HashTable("UpdateKeys_UpdateFileName") = "calls.txt"
        ms.HashTable("UpdateKeys_UpdateStartByte") = offset
        ' The next start byte is the offset plus the text length. For the restarted upload, 0 + 13
        ' = 13, which equals the file size sent.
        ms.HashTable("UpdateKeys_UpdateNextStartByte") = CLng(offset + text.Length)
        ms.HashTable("UpdateKeys_UpdateFileSize") = CLng(fileSize)
        ' ASCII gives one byte per character, so text.Length is also the byte count.
        ms.HashTable("UpdateKeys_UpdateBytes") = System.Text.Encoding.ASCII.GetBytes(text)
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return ms
    End Function

    <Fact>
    Public Sub AnUploadStartedAgainFromItsFirstByteHoldsOnlyTheNewFile()
        Dim template As Guid = Guid.NewGuid
        ' The template the file row will refer to has File_Has_Header 0.
        Run($"INSERT INTO Vendor_Media_Import_Templates (GUID, Template_Name, Media_Type, File_Has_Header) VALUES ('{template}', 'Calls', 1, 0)")
        Dim file As Guid = NewFile(template)
        ' The first chunk of a longer file, then the upload is started again with a shorter one.
        Chunk(file, 0, 24, "0001 5551000" & vbLf & "0002")

        ' The restart is at offset 0 with a size of 13. The first upload's 17 bytes must not
        ' survive, leaving only the new 13-byte file.
        Dim done = Chunk(file, 0, 13, "0003 5551002" & vbLf)

        Assert.Equal("0003 5551002" & vbLf, System.IO.File.ReadAllText(ServerFile()))
        ' The new file holds one line, so one record is reported as imported.
        Assert.Equal(1, CInt(done.HashTable("NumberOfImported")))
    End Sub

    <Fact>
    Public Sub AFileWithoutATemplateFoundOnTheServerIsCountedAndKept()
        Dim file As Guid = NewFile(Nothing)
        ' The file is put where an upload would place it, without sending any chunk.
        Directory.CreateDirectory(Path.GetDirectoryName(ServerFile()))
        System.IO.File.WriteAllText(ServerFile(), "0001 5551000" & vbLf & "0002 5551001" & vbLf)

        Dim ms As New ModelState("VendorInvoiceImportFile.LIST.CheckFileToUpload")
        ms.HashTable("RelatedRecordGUID") = file
        ms.HashTable("UpdateKeys_UpdateFileName") = "calls.txt"
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Assert.True(CBool(ms.HashTable("FileExists")))
        ' The server file has two lines. The row has no template, yet both lines are counted and
        ' the file stays.
        Assert.Equal(2, CInt(ms.HashTable("NumberOfImported")))
        Assert.True(System.IO.File.Exists(ServerFile()))
    End Sub

    <Fact>
    Public Sub TheFilesOfRowsOfTwoInvoicesDeletedTogetherAreRemoved()
        Dim rows As New DataTable("VendorInvoiceImportFile")
        ' The sent table has the GUID, file name and Mutual_Import_Path columns, matching the rows
        ' inserted below.
        rows.Columns.Add("GUID", GetType(Guid)) : rows.Columns.Add("File_Name") : rows.Columns.Add("Mutual_Import_Path")
        For Each number In {"INV-7", "INV-8"}
            Dim file As Guid = Guid.NewGuid
            ' Both rows belong to m_invoice, but their paths name INV-7 and INV-8, so each file
            ' sits in its own folder.
            Run($"INSERT INTO VendorInvoiceImportFile (GUID, VendorInvoiceGUID, File_Name, Status, Mutual_Import_Path) VALUES ('{file}', '{m_invoice}', 'calls.txt', 2, '\Import\2024\03\{number}\')")
            rows.Rows.Add(file, "calls.txt", "\Import\2024\03\" & number & "\")
            Directory.CreateDirectory(Path.GetDirectoryName(ServerFile(number)))
            System.IO.File.WriteAllText(ServerFile(number), "0001 5551000" & vbLf)
        Next
        ' AcceptChanges makes the rows unchanged, so Delete marks them Deleted and keeps them in
        ' the table instead of dropping them as added rows.
        rows.AcceptChanges()
        For Each row In rows.Rows.Cast(Of DataRow).ToList
            row.Delete()
        Next
        Dim sent As New DataSet
        sent.Tables.Add(rows)

        Dim ms As New ModelState("VendorInvoiceImportFile.DELETE")
        ms.HashTable("DataSet") = sent
        ms.HashTable("LoadOnDemand_DisplayKeyForSave") = "VendorInvoiceImportFile.List"
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        ' Both files gone shows that each deleted row was handled, not just the first.
        Assert.False(System.IO.File.Exists(ServerFile("INV-7")))
        Assert.False(System.IO.File.Exists(ServerFile("INV-8")))
    End Sub
End Class
