' Keeps a bindable list of Connection objects in isolated storage. The list is loaded from an XML
' file when the object is created and written back only when Save is called.
Imports System.ComponentModel
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.Storage

Public Class IsolatedStorageConnectionList

    Private Const m_strFilePath As String = "Connections.xml"

    Sub New()
        Try
            ' Starting with an empty list means a missing or unreadable file leaves no connections
            ' rather than raising an error.
            m_connectionList = New BindingList(Of Connection)

            Using isoStore As StorageManager = New StorageManager(m_strFilePath)
                If isoStore.FileExists Then
                    m_connectionList = isoStore.DeserializeListFromXMLFile(Of Connection, BindingList(Of Connection))()
                End If
            End Using

        Catch ex As Exception
            'If loading fails, just display no connections
        End Try
    End Sub

    Private m_connectionList As BindingList(Of Connection)

    ''' <summary>
    ''' Overwrites the stored file with the whole current list.
    ''' </summary>
    Public Sub Save()
        Using isoStore As StorageManager = New StorageManager(m_strFilePath)
            isoStore.SerializeListToXMLFile(Of Connection)(m_connectionList)
        End Using
    End Sub

    Public ReadOnly Property Connections As BindingList(Of Connection)
        Get
            ' Recreates an empty list if loading left the field Nothing.
            If m_connectionList Is Nothing Then
                m_connectionList = New BindingList(Of Connection)
            End If

            Return m_connectionList
        End Get
    End Property
End Class
