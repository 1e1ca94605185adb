' Keeps the last search text for each key in a dictionary and saves it to a file, so the values
' persist between sessions. The constructor loads the file when it exists. Append replaces a key's
' entry and then writes the whole dictionary back through CommitStorage. GetDataForScreenSort
' reads the in-memory copy only. A load failure is swallowed and leaves an empty dictionary.
Imports Unique.CAIRS.Common.Utilities
Imports CAIRS.ControlUtilities.Storage
Imports Unique.Meta



Public Class LastSearch
#Region " Data Members "

    Private m_dictStorage As Dictionary(Of String, DataForLastSearch)
    Private Const m_strFilePath As String = "LastSearch.bin"
    Private Const m_dataTableName As String = "LastSearch"

#End Region

#Region " Constructor "

    Public Sub New()
        Try
            ' The empty dictionary is set before loading, so a missing file or a failed load still
            ' leaves a usable, empty store.
            m_dictStorage = New Dictionary(Of String, DataForLastSearch)
            Using manager As StorageManager = New StorageManager(m_strFilePath)
                If manager.FileExists() = True Then
                    m_dictStorage = CType(manager.DeserializeFromFile(), Dictionary(Of String, DataForLastSearch))
                End If
            End Using
        Catch ex As Exception
            ' Load errors are reported only in debug mode; otherwise the object starts empty
            ' without notice.
            If Main.DebugMode = True Then
                DisplayMessage.ShowMessage("Failed to load the default sort order values:  " & ex.ToString(), MsgBoxStyle.OkOnly, Nothing)
            End If
        End Try

    End Sub

#End Region

#Region " Methods "
    Public Sub Append(ByVal key As String, ByVal LastSearch As String)
        ' Assigning through the indexer adds a new key or overwrites an existing one. The file is
        ' rewritten on every call.
        m_dictStorage(key) = New DataForLastSearch(LastSearch)
        CommitStorage()
    End Sub

    ''' <summary>
    ''' Returns Nothing when the key has never been stored, so callers must check for it.
    ''' </summary>
    Public Function GetDataForScreenSort(ByVal key As String) As DataForLastSearch
        Dim objData As DataForLastSearch = Nothing
        If m_dictStorage.ContainsKey(key) Then
            objData = m_dictStorage(key)
        End If
        Return objData
    End Function

    Public Sub CommitStorage()
        Using manager As StorageManager = New StorageManager(m_strFilePath)
            manager.SerializeToFile(m_dictStorage)
        End Using
    End Sub

#End Region


#Region "Data Transfer Objects"
    ''' <summary>
    ''' The class must be serializable because the dictionary holding it is written to the file as a
    ''' whole.
    ''' </summary>
    <Serializable()> _
    Public Class DataForLastSearch
        Private m_LastSearch As String

        Public Sub New(LastSearch As String)
            m_LastSearch = LastSearch

        End Sub

        Public Property LastSearch As String
            Get
                Return m_LastSearch
            End Get
            Set(ByVal Value As String)
                m_LastSearch = Value
            End Set
        End Property

    End Class

#End Region

End Class
