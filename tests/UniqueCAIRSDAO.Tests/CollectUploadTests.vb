' Drives the collect upload key twice for one file with the same session and block GUIDs, then
' checks the database for three things: one session, one block with an end date, and three raw
' records. Batch builds and dispatches a single upload model state, so the test describes each
' batch only by its first record number, its lines and whether it is the last.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The collect raw-file upload through its key: two batches of one file make one session, one
''' block closed after its last batch, and a raw record per line numbered on across the batches.
''' </summary>
Public Class CollectUploadTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "CollectSource", "CollectLocation", "CollectSession", "CollectBlock", "CollectRawRecord")
    End Sub

    Private Function Batch(session As Guid, block As Guid, first As Integer, lines As String(), last As Boolean) As ModelState
        Dim ms As New ModelState("CollectSource.INSERT.Upload")
        ' Each call gets a fresh upload GUID, while SessionGUID and BlockGUID come from the
        ' caller, so both batches name the same session and block.
        ms.HashTable("GUID") = Guid.NewGuid
        ms.HashTable("SessionGUID") = session
        ms.HashTable("BlockGUID") = block
        ms.HashTable("BlockSequence") = 1
        ms.HashTable("ComputerName") = "UPLOADER"
        ms.HashTable("FileName") = "calls.txt"
        ms.HashTable("FirstRecordSequence") = first
        ms.HashTable("Lines") = lines
        ms.HashTable("IsLastBatch") = last
        ' Both flags take the same value, so this single file's last batch is also flagged as its
        ' last file.
        ms.HashTable("IsLastFile") = last
        WinServiceController.TransferControl(ms, True, False)
        Return ms
    End Function

    <Fact>
    Public Sub BatchesOfAFileBecomeOneBlockOfNumberedRecords()
        Dim session As Guid = Guid.NewGuid, block As Guid = Guid.NewGuid
        Dim first = Batch(session, block, 1, {"0001 5551000", "0002 5551001"}, False)
        ' This batch starts at 3 because the first one carried records 1 and 2, and its one line
        ' is then looked up as Record_Sequence_Number 3 in the same block.
        Dim second = Batch(session, block, 3, {"0003 5551002"}, True)

        Assert.Null(first.Exception)
        Assert.Null(second.Exception)
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM CollectSession")))
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM CollectBlock WHERE Block_End_Date IS NOT NULL")))
        Assert.Equal("0003 5551002", DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Collected_Data FROM CollectRawRecord WHERE Record_Sequence_Number = 3 AND CollectBlockGUID = '" & block.ToString & "'"))
        Assert.Equal(3, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT COUNT(*) FROM CollectRawRecord")))
    End Sub

End Class
