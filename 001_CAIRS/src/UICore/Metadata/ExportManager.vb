' Exports every active metadata category into one JSON file that the user picks. DoExport creates
' an instance and holds it in a shared list, so it stays referenced while the category loads
' report back through a callback. Start walks the categories with an enumerator. Each callback
' saves one category to a temporary file and asks for the next, so only one load is outstanding at
' a time. When the cursor runs out, the temporary files are merged into the chosen file and
' deleted, and the instance leaves the list. On a load error, the temporary files are deleted and
' no final file is written.
Imports Unique.Meta.Def
Imports Unique.Meta.Util

Namespace UICore.Metadata
  Public Class ExportManager

    Private m_fileName As String
    Private m_fileNoExtension As String
    ''' <summary>
    ''' Shared by all exports; an instance stays here from DoExport until PerformCleanup removes it.
    ''' </summary>
    Private Shared lstExport As List(Of ExportManager)
    Private m_lstCategory As List(Of SystemMetadataCategory)
    ''' <summary>
    ''' Its Current is the category whose load is outstanding, and CategoryLoadCompleted reads it to
    ''' name that category's temporary file.
    ''' </summary>
    Private m_cursor As List(Of SystemMetadataCategory).Enumerator
    ''' <summary>
    ''' Paths of the per-category temporary files, in the order the categories were loaded.
    ''' </summary>
    Private m_lstFile As List(Of String)

    Public Shared Sub DoExport()
      Dim fileName As String
      fileName = TransferUtil.SelectFile("FullSystemMetadataExport.JSON")
      ' A Nothing or empty result means the selection was cancelled, so no instance is created.
      If String.IsNullOrEmpty(fileName) Then
        Return
      End If
      If lstExport Is Nothing Then
        lstExport = New List(Of ExportManager)
      End If
      Dim export As New ExportManager(fileName)
      lstExport.Add(export)
      export.Start()
    End Sub

    Private Sub New(p_fileName As String)

      m_fileName = p_fileName
      Dim extension As String = Unique.Utilities.FileHelperFunctions.ReturnFileExtensionFromFileName(m_fileName)
      ' Trims the extension's length off the end so that temporary files can be named beside the
      ' chosen file; with no extension, the whole name is used as the base.
      If Not String.IsNullOrEmpty(extension) Then
        m_fileNoExtension = m_fileName.Substring(0, m_fileName.Length - extension.Length)
      Else
        m_fileNoExtension = m_fileName
      End If

    End Sub

    Public Sub Start()
      m_lstFile = New List(Of String)
      m_lstCategory = Unique.Meta.Def.EnumList.ActiveCategories
      m_cursor = m_lstCategory.GetEnumerator
      ProcessNextCategory()
    End Sub

    Private Sub ProcessNextCategory()
      ' A new enumerator sits before the first item, so this first call moves to the first
      ' category; an empty category list goes straight to consolidation and saves an empty
      ' storage.
      If m_cursor.MoveNext = False Then
        ConsolidateFiles()
        PerformCleanup()
      Else
        Dim nextCategory As SystemMetadataCategory = m_cursor.Current
        ' No loop here: the next category is requested only from CategoryLoadCompleted, after this
        ' load finishes.
        TransferUtil.LoadByCategory(nextCategory, AddressOf CategoryLoadCompleted)
      End If
    End Sub

    Private Sub PerformCleanup()
      m_cursor.Dispose()
      lstExport.Remove(Me)
    End Sub

    Private Sub ConsolidateFiles()
      TransferUtil.UpdateProgress("Consolidating metadata files...")
      Dim value As MetaJSONStorage = MetaJSONStorage.NewInit
      ' Merged in load order, starting from a fresh storage.
      For Each filePath As String In m_lstFile
        Dim customValue As MetaJSONStorage = FileHelper.Load(filePath)
        value.AppendJsonItemsFromAnotherStorageObj(customValue, Nothing)
      Next
      FileHelper.Save(value, m_fileName)
      'Quick clean up of file
      Try
        ' The Try covers the whole loop, so one failed delete leaves the remaining temporary files
        ' in place.
        For Each filePath As String In m_lstFile
          System.IO.File.Delete(filePath)
        Next
      Catch ex As Exception
        DisplayMessage.ShowErrorForm(Nothing, New Exception("Failed to delete temporary metadata export files.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
      End Try
      TransferUtil.UpdateProgress("Metadata export complete.")
    End Sub


    Private Sub CategoryLoadCompleted(sender As Object, e As Unique.Utilities.ModelState)
      ' On error, ConsolidateFiles is skipped and only the categories saved so far are removed.
      If e.Exception IsNot Nothing Then
        DisplayMessage.ShowErrorForm(Nothing, New Exception("Failed to load metadata for export.", e.Exception), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        Try
          For Each filePath As String In m_lstFile
            System.IO.File.Delete(filePath)
          Next
        Catch ex As Exception
          DisplayMessage.ShowErrorForm(Nothing, New Exception("Failed to delete temporary metadata export files.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
        PerformCleanup()
      Else
        Dim storage As MetaJSONStorage = e.HashTable.Item(Constants.CustomValueKey)
        ' With base "Data" and category X, this gives "Data-X-<guid>.JSON"; the GUID keeps the
        ' names distinct between runs.
        Dim file As String = m_fileNoExtension & "-" & m_cursor.Current.ToString & "-" & Unique.Utilities.FileHelperFunctions.ReplaceInvalidCharactersInFileName(System.Guid.NewGuid.ToString) & ".JSON"
        FileHelper.Save(storage, file)
        m_lstFile.Add(file)
        ' Saving before advancing means that m_cursor.Current above still names the category that
        ' was just loaded.
        ProcessNextCategory()
      End If
    End Sub
  End Class
End Namespace
