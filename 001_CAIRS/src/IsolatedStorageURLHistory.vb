' Records visited URLs with the time each was last used, in one table of a DataSet kept in
' isolated storage. The constructor loads the stored DataSet and then makes sure the table exists.
' Append and ClearHistory change it only in memory; nothing reaches the file until CommitStorage
' runs, either directly or through p_commit.
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.Storage


Public Class IsolatedStorageURLHistory

    Private m_dsStorage As DataSet
    Private Const m_strFilePath As String = "URLHistory.bin"
    Private Const m_dataTableName As String = "URLHistory"

    Public ReadOnly Property TableName As String
        Get
            Return m_dataTableName
        End Get
    End Property

    ''' <summary>
    ''' The values match column positions, so Append can set Item(0) and Item(1) by index.
    ''' </summary>
    Public Enum StorageField As Integer
        URL = 0
        MostRecentDate = 1
    End Enum

    Sub New()
        Try
            m_dsStorage = New DataSet
            Using isoStore As StorageManager = New StorageManager(m_strFilePath)
                If isoStore.FileExists Then
                    m_dsStorage = isoStore.DeserializeFromFile()
                End If
            End Using
        Catch ex As Exception
            'If loading fails, just display no URLs
        End Try

        ' Runs after a failed or skipped load too, adding the table when the loaded data has none.
        AddDatatable()
    End Sub

    Private Sub AddDatatable()
        If Not m_dsStorage.Tables.Contains(m_dataTableName) Then
            Dim dt As New DataTable(m_dataTableName)
            dt.Columns.Add(StorageField.URL.ToString, GetType(String))
            dt.Columns.Add(StorageField.MostRecentDate.ToString, GetType(DateTime))
            ' Makes Select ignore case, so abc and ABC count as one URL.
            dt.CaseSensitive = False
            m_dsStorage.Tables.Add(dt)
        End If
    End Sub

    Public Sub Append(ByVal p_url As String, Optional ByVal p_commit As Boolean = False)
        ' Single quotes are doubled for the filter expression, so a'b becomes URL='a''b'.
        Dim dr() As DataRow = m_dsStorage.Tables(m_dataTableName).Select(StorageField.URL.ToString & "='" & Replace(p_url, "'", "''") & "'")

        If dr IsNot Nothing AndAlso dr.Length > 0 Then
            ' Only the first match is updated; an existing URL just gets a fresh timestamp instead
            ' of a second row.
            dr(0).Item(StorageField.MostRecentDate.ToString) = DateTime.Now
        Else
            Dim drNew As DataRow = m_dsStorage.Tables(m_dataTableName).NewRow
            drNew.Item(0) = p_url
            drNew.Item(1) = DateTime.Now
            m_dsStorage.Tables(m_dataTableName).Rows.Add(drNew)
        End If

        If p_commit Then
            CommitStorage()
        End If
    End Sub

    Public Sub ClearHistory(Optional ByVal p_commit As Boolean = False)
        m_dsStorage.Tables(m_dataTableName).Rows.Clear()
        If p_commit Then
            CommitStorage()
        End If
    End Sub

    Public Sub CommitStorage()
        Using isoStore As StorageManager = New StorageManager(m_strFilePath)
            isoStore.SerializeToFile(m_dsStorage)
        End Using
    End Sub

    ''' <summary>
    ''' Returns the live DataSet, so edits made by callers are saved by the next CommitStorage.
    ''' </summary>
    Public ReadOnly Property StoredData As DataSet
        Get
            Return m_dsStorage
        End Get
    End Property

End Class
