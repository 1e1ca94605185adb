' Keeps one flag per grid search control, whether its search panel is open, in a binary file
' shared by all instances. The constructor reads the file into memory, or starts empty when the
' file is missing or unreadable. Loads read that in-memory copy using a key built from the
' control's form, parent and control names, and each save rewrites the whole file.
Imports System.IO.IsolatedStorage

Namespace ControlUtilities.Storage.SearchSettings
    ''' <summary>
    ''' Supports storing and retrieving the settings of the grid search tool
    ''' </summary>
    Public Class SearchSettingsManager
        Implements IDisposable
        Private Const mc_FileName As String = "SearchSettings.bin"

        Dim m_storage As StorageManager
        Dim m_file As SearchSettingsFile

        Public Sub New()
            m_storage = New StorageManager(mc_FileName)
            If m_storage.FileExists Then
                Try
                    ' A corrupt file, or one whose content is not a SearchSettingsFile, ends in
                    ' the Catch and starts over empty.
                    m_file = m_storage.DeserializeFromFile

                Catch ex As Exception

                    ' On a corrupted file, reset everything
                    m_file = New SearchSettingsFile
                End Try
            Else
                ' When no file exists yet, create a new settings object
                m_file = New SearchSettingsFile
            End If
        End Sub

        ''' <summary>
        ''' Never returns Nothing: with no dictionary or no entry for the key, it returns a fresh
        ''' item whose IsSearchOpen is False.
        ''' </summary>
        Public Function LoadSearchSettings(ByVal p_searchControl As GridSearchControl) As SearchSettingsItem
            Dim searchItem As SearchSettingsItem = Nothing
            If m_file.DictSearchItems IsNot Nothing Then
                Dim key = m_storage.KeyForControl(p_searchControl)
                m_file.DictSearchItems.TryGetValue(key, searchItem)
            End If
            If searchItem Is Nothing Then
                searchItem = New SearchSettingsItem
            End If
            Return searchItem
        End Function

        ''' <summary>
        ''' The dictionary keeps the caller's object itself, not a copy. Later changes the caller
        ''' makes to it are therefore written out by the next save of any key.
        ''' </summary>
        Public Sub SaveSearchSettings(ByVal p_searchControl As GridSearchControl, p_searchSettings As SearchSettingsItem)
            If m_file.DictSearchItems Is Nothing Then
                m_file.DictSearchItems = New Dictionary(Of String, SearchSettingsItem)
            End If

            Dim key = m_storage.KeyForControl(p_searchControl)
            If Not m_file.DictSearchItems.ContainsKey(key) Then
                m_file.DictSearchItems.Add(key, p_searchSettings)
            Else
                m_file.DictSearchItems(key) = p_searchSettings
            End If

            m_storage.SerializeToFile(m_file)
        End Sub

#Region " IDisposable Support "
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' The flag is set before disposing, so repeated Dispose calls release the storage only
            ' once.
            If Not Me.disposedValue Then
                Me.disposedValue = True
                If disposing Then
                    If m_storage IsNot Nothing Then
                        m_storage.Dispose()
                    End If
                End If
            End If
        End Sub

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#End Region
    End Class

    <Serializable()> _
    Public Class SearchSettingsFile
        Public DictSearchItems As Dictionary(Of String, SearchSettingsItem)
    End Class

    <Serializable()> _
    Public Class SearchSettingsItem
        Public IsSearchOpen As Boolean

    End Class

End Namespace
