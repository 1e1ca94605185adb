Imports System.Reflection
Imports CAIRS.ControlUtilities.Storage

''' <summary>
''' The personal settings files (StorageManager): a save that cannot serialize its object leaves the
''' file as it was.
''' </summary>
Public Class StorageManagerSaveTests

    <Fact>
    Public Sub AFailedSaveKeepsTheSavedData()
        Dim fileName As String = "StorageManagerSaveTests-" & Guid.NewGuid.ToString("N") & ".bin"
        Dim storage As New StorageManager(fileName)
        Dim store As Object = GetType(StorageManager).GetField("m_isoStore", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(storage)
        Dim fullPath As String = IO.Path.Combine(CStr(store.GetType.GetProperty("filePath").GetValue(store)), fileName)
        CAIRS.DisplayMessage.SuppressMessages = True
        Try
            storage.SerializeToFile(New List(Of String) From {"saved"})
            ' A class without <Serializable> cannot be saved, so this save fails (the error is
            ' only reported).
            storage.SerializeToFile(New Unsaveable)

            Assert.Equal(New List(Of String) From {"saved"}, DirectCast(storage.DeserializeFromFile(), List(Of String)))
        Finally
            CAIRS.DisplayMessage.SuppressMessages = False
            storage.Dispose()
            If IO.File.Exists(fullPath) Then IO.File.Delete(fullPath)
        End Try
    End Sub

    Private Class Unsaveable
    End Class

End Class
